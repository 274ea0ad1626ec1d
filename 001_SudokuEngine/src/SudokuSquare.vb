''' <summary>
''' Holds one square's state: the entered value, the solution value, a lock flag and a list of
''' candidate digits.
''' </summary>
Public Class SudokuSquare
	Private _correctvalue As Integer
	Private _locked As Boolean = False
	Private _possibilities As ArrayList = New ArrayList()
	Private _value As Integer

	Public ReadOnly Property Correct() As Boolean
		Get
			' True when both are 0, so an empty square with no solution value counts as correct.
			Return _value = _correctvalue
		End Get
	End Property

	Public Property CorrectValue() As Integer
		Get
			Return _correctvalue
		End Get
		Set(ByVal value As Integer)
			_correctvalue = value
		End Set
	End Property

	Public Property Locked() As Boolean
		Get
			Return _locked
		End Get
		Set(ByVal value As Boolean)
			_locked = value
		End Set
	End Property

	Public ReadOnly Property Possibilities() As ArrayList
		Get
			Return _possibilities
		End Get
	End Property

	''' <summary>
	''' Reading tests membership; setting True adds the digit once and False removes it. Values
	''' outside 0 to 9 throw only when setting.
	''' </summary>
	Public Property Possibilities(ByVal val As Integer) As Boolean
		Get
			Return _possibilities.Contains(val)
		End Get
		Set(ByVal value As Boolean)
			If val < 0 Or val > 9 Then
				Throw New Exception("Val must be between 0 and 9")
			End If

			If _possibilities.Contains(val) AndAlso Not value Then
				_possibilities.Remove(val)
			ElseIf Not _possibilities.Contains(val) Then
				If value Then
					_possibilities.Add(val)
				End If
			End If
		End Set
	End Property

	Public Property Value() As Integer
		Get
			Return _value
		End Get
		Set(ByVal value As Integer)
			_value = value
		End Set
	End Property

	Public Sub Clear()
		_value = 0
		_possibilities.Clear()
	End Sub

End Class
