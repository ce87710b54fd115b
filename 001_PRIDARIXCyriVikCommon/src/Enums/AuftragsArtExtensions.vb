' Extension predicates on AuftragsArt that classify order kinds, each by testing membership of the
' value in a fixed array literal. A value absent from an array, including a newly added
' AuftragsArt member, yields False. The sets are related as noted at each function, so changing
' one membership may require matching changes elsewhere.
Namespace Enums
    Public Module AuftragsArtExtensions


        <System.Runtime.CompilerServices.Extension()>
        Public Function IsOrder(art As AuftragsArt) As Boolean
            Return {AuftragsArt.Neuanlage,
                    AuftragsArt.Erweiterung,
                    AuftragsArt.Nachbestellung,
                    AuftragsArt.Serie,
                    AuftragsArt.Klonauftrag}.Contains(art)
        End Function

        ''' <summary>
        ''' Subset of IsOrder containing only Nachbestellung and Serie.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function IsStdOrder(art As AuftragsArt) As Boolean
            Return {AuftragsArt.Nachbestellung, AuftragsArt.Serie}.Contains(art)
        End Function

        ''' <summary>
        ''' Same set as HasAnlagenkopf without Nachbestellung.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function HasSingleAnlagenkopf(art As AuftragsArt) As Boolean
            Return {AuftragsArt.Schliessplan,
                AuftragsArt.Neuanlage,
                AuftragsArt.Erweiterung,
                AuftragsArt.Datenanforderung,
                AuftragsArt.SamSchliessplan,
                AuftragsArt.Klonauftrag,
                AuftragsArt.Reklamation}.Contains(art)
        End Function

        <System.Runtime.CompilerServices.Extension()>
        Public Function HasAnlagenkopf(art As AuftragsArt) As Boolean
            Return {AuftragsArt.Schliessplan,
                AuftragsArt.Neuanlage,
                AuftragsArt.Erweiterung,
                AuftragsArt.Nachbestellung,
                AuftragsArt.Datenanforderung,
                AuftragsArt.SamSchliessplan,
                AuftragsArt.Klonauftrag,
                AuftragsArt.Reklamation}.Contains(art)
        End Function

        ''' <summary>
        ''' Subset of HasSingleAnlagenkopf.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function HasFunctionMatrix(art As AuftragsArt) As Boolean
            Return {AuftragsArt.Schliessplan,
                AuftragsArt.Neuanlage,
                AuftragsArt.Erweiterung,
                AuftragsArt.SamSchliessplan}.Contains(art)
        End Function

        ''' <summary>
        ''' Subset of HasFunctionMatrix, containing only Neuanlage and Erweiterung.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function IsNewObjectLockingsAllowed(art As AuftragsArt) As Boolean
            Return {AuftragsArt.Neuanlage,
                AuftragsArt.Erweiterung}.Contains(art)
        End Function

        ''' <summary>
        ''' Same set as HasSingleAnlagenkopf without Reklamation.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function IsBuObjekt(art As AuftragsArt) As Boolean
            Return {AuftragsArt.Schliessplan,
                AuftragsArt.Neuanlage,
                AuftragsArt.Erweiterung,
                AuftragsArt.Datenanforderung,
                AuftragsArt.SamSchliessplan,
                AuftragsArt.Klonauftrag}.Contains(art)
        End Function

        ''' <summary>
        ''' Includes Nachbestellung and Reklamation but not Neuanlage, Serie, Schliessplan or
        ''' SamSchliessplan.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function IsSikaNeeded(art As AuftragsArt) As Boolean
            Return {AuftragsArt.Erweiterung,
                AuftragsArt.Nachbestellung,
                AuftragsArt.Datenanforderung,
                AuftragsArt.Klonauftrag,
                AuftragsArt.Reklamation}.Contains(art)
        End Function

        ''' <summary>
        ''' HasAnlagenkopf without Datenanforderung, plus Serie; Serie is the only kind here that
        ''' has positions but no Anlagenkopf.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function HasPositions(art As AuftragsArt) As Boolean
            Return {AuftragsArt.Schliessplan,
                AuftragsArt.Neuanlage,
                AuftragsArt.Erweiterung,
                AuftragsArt.Nachbestellung,
                AuftragsArt.Serie,
                AuftragsArt.SamSchliessplan,
                AuftragsArt.Klonauftrag,
                AuftragsArt.Reklamation}.Contains(art)
        End Function

    End Module
End Namespace
