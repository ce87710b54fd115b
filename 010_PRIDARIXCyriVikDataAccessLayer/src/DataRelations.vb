''' <summary>
''' Holds the foreign-key relation names as string constants, each "FK_" followed by two table
''' names, and its private constructor keeps code outside the class from creating instances.
''' </summary>
Public Class DataRelations

    Public Const SchliessungenPositionen As String = "FK_Schliessungen_Positionen"
    Public Const SchliessungsartSchliessungen As String = "FK_SchliessungsArt_Schliessungen"
    Public Const AnlagenkopfPositionen As String = "FK_AnlagenKopf_Positionen"
    Public Const AnlagenkopfSchliessungen As String = "FK_AnlagenKopf_Schliessungen"
    Public Const EschliessungenPositionen As String = "FK_ESchliessungen_Positionen"
    Public Const SchliessungenEgruppen As String = "FK_Schliessungen_EGruppen"

    Private Sub New()

    End Sub
End Class
