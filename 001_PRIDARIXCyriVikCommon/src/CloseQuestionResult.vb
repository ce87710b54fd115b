''' <summary>
''' Werte, die Ja / Nein in vier Varianten anbieten: Erfolg / Fehler mit anschließenden Optionen "Weiter Fortfahren" bzw "Abbrechen".
''' </summary>
''' <remarks>Nicht verwechseln mit "Yes" und "No" in Tasks</remarks>
Public Enum CloseQuestionResult
    ''' <summary>
    ''' Members take the integers 0 to 5 in this order, so inserting one shifts any stored numbers.
    ''' </summary>
    No
    Yes
    ProcessError ' Fehler, Weiter Ja
    ProcessedOK  ' Erfolg, Weiter Ja
    ErrorEndingProcess  ' Fehler, Dialog abbrechen
    SuccessfulEndingProcess 'Erfolg, Dialog abbrechen

End Enum
