''' <summary>
''' Holds the board as a 3 by 3 grid of nonets and exposes nonet access and whole-board (x, y)
''' access, plus a filled-square count and a solved check.
''' </summary>
Public Class SudokuGameboard
	Private _board(2, 2) As SudokuNonet

	Public ReadOnly Property FilledCount() As Integer
		Get
			Dim Temp As Integer

			For row As Integer = 0 To 8
				For col As Integer = 0 To 8
					Temp += IIf(Square(row, col).Value > 0, 1, 0)
				Next
			Next

			Return Temp
		End Get
	End Property

	Public ReadOnly Property GameOver() As Boolean
		Get
			For x As Integer = 0 To 8
				For y As Integer = 0 To 8
					' Empty squares count too: a square is correct only when its Value equals its
					' CorrectValue.
					If Not Me.Square(x, y).Correct Then Return False
				Next
			Next
			Return True
		End Get
	End Property

	Default Public ReadOnly Property Nonet(ByVal x As Integer, ByVal y As Integer) As SudokuNonet
		Get
			If (x > 2 Or y > 2) Or (x < 0 Or y < 0) Then Return Nothing
			Return _board(x, y)
		End Get
	End Property

	Public ReadOnly Property Square(ByVal x As Integer, ByVal y As Integer) As SudokuSquare
		Get
			If x < 0 Or x > 8 Or y < 0 Or y > 8 Then Return Nothing
			' E.g. Square(7, 4) maps to nonet (2, 1), cell (1, 1); out-of-range indices return
			' Nothing instead of throwing.
			Return Me.Nonet(x \ 3, y \ 3).Square(x Mod 3, y Mod 3)
		End Get
	End Property

	Public Sub New()
		For x As Integer = 0 To 2
			For y As Integer = 0 To 2
				_board(x, y) = New SudokuNonet
			Next
		Next
	End Sub

End Class
