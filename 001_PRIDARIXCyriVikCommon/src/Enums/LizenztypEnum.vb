' Extension predicates over Lizenztyp that decide whether a license is valid, unrestricted or
' allowed to order, each by membership in a fixed array.
Namespace Enums
    Public Module LizenztypEnum

        <System.Runtime.CompilerServices.Extension()>
        Public Function LizenzOk(lizenz As Lizenztyp) As Boolean
            Return {Lizenztyp.Freigeschaltet,
                Lizenztyp.HvFreischaltung,
                Lizenztyp.Endkunde,
                Lizenztyp.Eingeschränkt,
                Lizenztyp.Training}.Contains(lizenz)
        End Function

        ''' <summary>
        ''' Same set as LizenzOk without Eingeschränkt.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function LizenzUnrestricted(lizenz As Lizenztyp) As Boolean
            Return {Lizenztyp.Freigeschaltet,
                Lizenztyp.HvFreischaltung,
                Lizenztyp.Endkunde,
                Lizenztyp.Training}.Contains(lizenz)
        End Function

        ''' <summary>
        ''' An inverted test: every value outside these three, including any member added to
        ''' Lizenztyp later, returns True.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function CanOrder(lizenz As Lizenztyp) As Boolean
            Return Not {Lizenztyp.Abgelehnt,
                Lizenztyp.Blacklisted,
                Lizenztyp.Geloescht}.Contains(lizenz)
        End Function

    End Module
End Namespace
