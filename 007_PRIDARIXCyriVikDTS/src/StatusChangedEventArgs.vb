''' <summary>
''' Carries progress of a multi-step operation: current step, total steps, an optional step name and
''' the percent done within the current step. The constructors only assign properties and every
''' property stays settable, so handlers see whatever the raiser last set; GlobalPercentComplete is
''' recomputed from the step counts on each read.
''' </summary>
Public Class StatusChangedEventArgs
    Inherits EventArgs

    Private _ActualStep As Integer

    Public Property ActualStep As Integer
        Get
            Return _ActualStep
        End Get
        Set(ByVal value As Integer)
            _ActualStep = value
        End Set
    End Property

    Private _NumberOfSteps As Integer

    Public Property NumberOfSteps() As Integer
        Get
            Return _NumberOfSteps
        End Get
        Set(ByVal value As Integer)
            _NumberOfSteps = value
        End Set
    End Property

    Private _ActualStepPercentComplete As Integer

    Public Sub New(ByVal actualStepPercentComplete As Integer, ByVal actualStep As Integer, ByVal numberOfSteps As Integer)
        Me.ActualStepPercentComplete = actualStepPercentComplete
        Me.ActualStep = actualStep
        Me.NumberOfSteps = numberOfSteps
    End Sub

    Public Sub New(ByVal actualStepPercentComplete As Integer, ByVal actualStep As Integer, ByVal numberOfSteps As Integer, ByVal actualStepName As String)
        Me.ActualStepPercentComplete = actualStepPercentComplete
        Me.ActualStep = actualStep
        Me.NumberOfSteps = numberOfSteps
        Me.ActualStepName = actualStepName
    End Sub

    Public Property ActualStepPercentComplete() As Integer
        Get
            Return _ActualStepPercentComplete
        End Get
        Set(ByVal value As Integer)
            _ActualStepPercentComplete = value
        End Set
    End Property

    Private _ActualStepName As String

    Public Property ActualStepName() As String
        Get
            Return _ActualStepName
        End Get
        Set(ByVal value As String)
            _ActualStepName = value
        End Set
    End Property

    Public ReadOnly Property GlobalPercentComplete As Integer
        Get
            ' Integer division over completed steps only, ignoring ActualStepPercentComplete: step
            ' 2 of 3 gives 200 \ 3 = 66; zero steps report 100 instead of dividing by zero.
            If NumberOfSteps = 0 Then
                Return 100
            Else
                Return (ActualStep * 100) \ NumberOfSteps
            End If
        End Get
    End Property


End Class
