''' <summary>
''' Names the kinds of game step a handler may react to, and carries one of them in EventArgs with
''' an optional square position and number. Each constructor fills a different set of fields, and
''' the ones left out stay zero, so a handler chooses among X, Y and Value by the trigger kind.
''' </summary>
Public Enum ContinueTrigger
    BoardGenerated
    SquareSelected
    SquareValueSet
    CrossHatchEnabled
    HintSelected
End Enum

Public Class ContinueTriggerEventArgs
    Inherits EventArgs

    Private _continuetrigger As ContinueTrigger
    Private _x As Integer
    Private _y As Integer
    Private _value As Integer


    Public ReadOnly Property ContinueTrigger() As ContinueTrigger
        Get
            Return _continuetrigger
        End Get
    End Property

    Public ReadOnly Property X() As Integer
        Get
            Return _x
        End Get
    End Property

    Public ReadOnly Property Y() As Integer
        Get
            Return _y
        End Get
    End Property

    Public ReadOnly Property Value() As Integer
        Get
            Return _value
        End Get
    End Property

    Public Sub New(ByVal Trigger As ContinueTrigger)
        _continuetrigger = Trigger
    End Sub

    ''' <summary>
    ''' Position-only form: New(t, 3, 5) gives X 3, Y 5 and Value 0.
    ''' </summary>
    Public Sub New(ByVal Trigger As ContinueTrigger, ByVal x As Integer, ByVal y As Integer)
        _continuetrigger = Trigger
        _x = x
        _y = y
    End Sub

    Public Sub New(ByVal Trigger As ContinueTrigger, ByVal x As Integer, ByVal y As Integer, ByVal value As Integer)
        _continuetrigger = Trigger
        _x = x
        _y = y
        _value = value
    End Sub

    ''' <summary>
    ''' X and Y stay 0 here, which is the same as a position of (0, 0).
    ''' </summary>
    Public Sub New(ByVal Trigger As ContinueTrigger, ByVal value As Integer)
        _continuetrigger = Trigger
        _value = value
    End Sub
End Class
