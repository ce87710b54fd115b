''' <summary>
''' Collects the findings of a check. Each finding is a ResultEntry that holds a message, details, a
''' severity and a location. ResultCollection merges entries that share a message and offers
''' filtered views by severity. The two enums give several names to the same underlying values, so
''' comparisons and filters treat an English alias and its German name as one value.
''' </summary>
Public Class CheckResult

    ''' <summary>
    ''' Details stays writable because ResultCollection appends the details of later duplicate
    ''' entries to it.
    ''' </summary>
    Public Class ResultEntry

        Public Property [Message] As String
        Public Property Details As String
        Public Property Errortype As ErrorType
        Public Property ErrorLocation As ErrorLocation

        Public Sub New(message As String, details As String, errortype As ErrorType, errorLocation As ErrorLocation)
            Me.Message = message
            Me.Details = details
            Me.Errortype = errortype
            Me.ErrorLocation = errorLocation
        End Sub

        ''' <summary>
        ''' Only the message is returned, so a list or tooltip bound to entries shows no details,
        ''' severity or location.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Message
        End Function

    End Class

    Public Class ResultCollection
        Inherits List(Of ResultEntry)


        ''' <summary>
        ''' The LINQ query is deferred, so every enumeration rereads the list and sees entries added
        ''' after the property was read.
        ''' </summary>
        Public ReadOnly Property Hints As Collections.Generic.IEnumerable(Of ResultEntry)
            Get
                Return From entry In Me Where entry.Errortype = ErrorType.Hinweis
            End Get
        End Property

        Public ReadOnly Property Warnings As Collections.Generic.IEnumerable(Of ResultEntry)
            Get
                Return From entry In Me Where entry.Errortype = ErrorType.Warnung
            End Get
        End Property

        Public ReadOnly Property Errors As Collections.Generic.IEnumerable(Of ResultEntry)
            Get
                Return From entry In Me Where entry.Errortype = ErrorType.Fehler
            End Get
        End Property

        ''' <summary>
        ''' Details is stored as String.Empty, which the merge below treats as nothing to append.
        ''' </summary>
        Friend Overloads Sub Add(message As String, errortype As ErrorType, errorLocation As ErrorLocation)
            Add(New ResultEntry(message, String.Empty, errortype, errorLocation))
        End Sub

        Friend Overloads Sub Add(message As String, details As String, errortype As ErrorType, errorLocation As ErrorLocation)
            Add(New ResultEntry(message, details, errortype, errorLocation))
        End Sub

        ''' <summary>
        ''' Entries are unique by Message. A duplicate is not stored; only its non-empty Details are
        ''' appended to the first match, joined with ", ". For example, "A" plus "B" becomes "A, B",
        ''' and "" plus "B" becomes "B". The duplicate's severity and location are discarded.
        ''' </summary>
        Private Overloads Sub Add(entry As ResultEntry)
            For Each existing In Me.Where(Function(e) e.Message = entry.Message)
                If Not String.IsNullOrEmpty(entry.Details) Then
                    If Not String.IsNullOrEmpty(existing.Details) Then
                        existing.Details &= ", "
                    End If
                    existing.Details &= entry.Details
                End If
                ' Only the first match is updated. The list itself is not changed inside the loop,
                ' so the enumeration stays valid.
                Exit Sub
            Next
            ' MyBase.Add is used so the call does not resolve back to this overload.
            MyBase.Add(entry)
        End Sub

        ''' <summary>
        ''' Passing no types yields an empty sequence.
        ''' </summary>
        Public Function GetFilteredCollection(ParamArray types As ErrorType()) As Collections.Generic.IEnumerable(Of ResultEntry)
            Return From e In Me Where types.Contains(e.Errortype)
        End Function

        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder

            For Each entry As ResultEntry In Me
                sb.Append(entry.Message)
                sb.Append(Global.System.Environment.NewLine)
            Next

            ' Trim drops the trailing newline, and also any whitespace at the start of the first
            ' message or the end of the last.
            Return sb.ToString.Trim
        End Function

    End Class

    ''' <summary>
    ''' Hinweis through Bearbeitungssperre are 0 to 4 apart from Ohne. The aliases reuse those
    ''' values, so Warning equals Warnung.
    ''' </summary>
    Public Enum ErrorType
        Ohne
        Hinweis
        Warnung
        Fehler
        Bearbeitungssperre
        ' The English names the views colour their cells by.
        Notice = Hinweis
        Information = Hinweis
        Message = Hinweis
        Warning = Warnung
        [Error] = Fehler
        ErrorMessage = Fehler
        Lock = Bearbeitungssperre
        OrdersLockror = Bearbeitungssperre
        ' The name the check dialog (008) filters hints by.
        Hint = Hinweis
    End Enum

    ''' <summary>
    ''' The ten distinct locations are numbered from 0. Order, OrderHead and Delivery reuse existing
    ''' values rather than adding new ones.
    ''' </summary>
    Public Enum ErrorLocation
        AuftragsKopf
        AnlagenKopf
        LieferPositionen
        EschluesselPositionen
        ArtikelKonfiguration
        SchliessFunktionen
        EGruppen
        ' Locations the check dialog (008) tells apart, which no check reports yet.
        TextEditor
        PaymentInstructions
        Siegeln
        Monteur
        ' The names the check dialog (008) jumps by: the order head and the delivery items.
        Order = AuftragsKopf
        OrderHead = AuftragsKopf
        Delivery = LieferPositionen
    End Enum


End Class
