Partial Module GeneticBoard
	''' <summary>
	''' Shuffles the values of the unfit squares of nonet (nx, ny) among themselves. The nonet's
	''' nine values are distinct before the call, so they stay distinct after it.
	''' </summary>
	Private Sub SwapUnfit(ByVal nx As Integer, ByVal ny As Integer)
		' Each unfit square is stored as x * 9 + y.
		Dim Unfit As New ArrayList

		For x As Integer = nx * 3 To nx * 3 + 2
			For y As Integer = ny * 3 To ny * 3 + 2
				If Fitness(x, y).Fitness < CSng(1) Then Unfit.Add(x * 9 + y)
			Next
		Next

		For i As Integer = Unfit.Count - 1 To 1 Step -1
			Dim a As SudokuSquare = Game.GameBoard.Square(Unfit(i) \ 9, Unfit(i) Mod 9)
			Dim j As Integer = Unfit(Game.Randomizer.Next(0, i + 1))
			Dim b As SudokuSquare = Game.GameBoard.Square(j \ 9, j Mod 9)
			Dim TempValue As Integer = a.Value
			a.Value = b.Value
			a.CorrectValue = a.Value
			b.Value = TempValue
			b.CorrectValue = TempValue
		Next
	End Sub
End Module
