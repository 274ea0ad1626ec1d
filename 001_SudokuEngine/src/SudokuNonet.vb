''' <summary>
''' Owns nine squares in a 3 by 3 grid; indices outside 0 to 2 return Nothing.
''' </summary>
Public Class SudokuNonet
	Private _squares(2, 2) As SudokuSquare

	Public Sub New()
		For x As Integer = 0 To 2
			For y As Integer = 0 To 2
				_squares(x, y) = New SudokuSquare
			Next
		Next
	End Sub

	Default Public ReadOnly Property Square(ByVal x As Integer, ByVal y As Integer) As SudokuSquare
		Get
			If x < 0 Or x > 2 Or y < 0 Or y > 2 Then
				Return Nothing
			End If
			Return _squares(x, y)
		End Get
	End Property

	''' <summary>
	''' Compares Value, so Contains(0) is true while any square is empty.
	''' </summary>
	Public Function Contains(ByVal Value As Integer) As Boolean
		For x = 0 To 2
			For y = 0 To 2
				If Square(x, y).Value = Value Then
					Return True
				End If
			Next
		Next
		Return False
	End Function

End Class
