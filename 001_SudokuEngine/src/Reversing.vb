''' <summary>
''' Works out candidate digits for each square and uses them three ways: Reverse empties squares of
''' a full board while each emptied square stays forced, GetPossibilities copies the candidates onto
''' the squares, and GetHint returns the first empty square with one candidate. Each resets the
''' shared Game field and Possibilities table, then calls CalcPossibilities. Its depth follows
''' Game.Difficulty: Easy uses only row, column and nonet elimination, Medium adds one pass of
''' RemovePossibilitiesByPossibilities, and Hard repeats that pass until nothing changes.
''' </summary>
Module Reversing
	Private Game As SudokuGame
	''' <summary>
	''' Indexed like GameBoard.Square; a filled square's list holds only its own value.
	''' </summary>
	Private Possibilities(8, 8) As ArrayList

	''' <summary>
	''' Removes values at random until every square has been tried since the last removal. The check
	''' runs at Game.Difficulty, so a Hard game may empty squares that need repeated deduction,
	''' while an Easy one keeps any square that plain elimination cannot force.
	''' </summary>
	Public Sub Reverse(ByVal g As SudokuGame)
		Dim X, Y As Integer
		Dim TempValue As Integer
		Dim PickedSquares As New ArrayList
		Dim Found As Boolean
		Dim TimeToStop As Boolean

		Game = g
		For i As Integer = 0 To 8
			For j As Integer = 0 To 8
				Possibilities(i, j) = New ArrayList
			Next
		Next

		Do Until TimeToStop
			Found = False
			Do Until Found
				X = Game.Randomizer.Next(0, 9)
				Y = Game.Randomizer.Next(0, 9)
				' Coordinates are keyed as text such as "3, 7" so ArrayList.Contains compares them
				' by value; empty squares are recorded too and count toward the 81.
				Found = Game.GameBoard.Square(X, Y).Value > 0 _
					AndAlso Not PickedSquares.Contains(X & ", " & Y)
				If Not PickedSquares.Contains(X & ", " & Y) Then PickedSquares.Add(X & ", " & Y)
				' Once all 81 coordinates have been tried since the last removal, no further value
				' can be removed; a filled 81st coordinate is still tried below.
				If PickedSquares.Count = 81 AndAlso Not Found Then
					Exit Sub
				End If
			Loop
			TempValue = Game.GameBoard.Square(X, Y).Value
			Game.GameBoard.Square(X, Y).Value = 0
			CalcPossibilities()
			' The removal stands only if the emptied square itself is left with exactly one
			' candidate. Clearing PickedSquares lets every other square be retried against the
			' smaller board.
			If Possibilities(X, Y).Count <> 1 Then
				Game.GameBoard.Square(X, Y).Value = TempValue
			Else
				PickedSquares.Clear()
			End If
			' Reached after a restore that leaves all 81 coordinates tried; a kept removal has
			' just emptied the list.
			TimeToStop = PickedSquares.Count = 81
		Loop
	End Sub

	Public Sub GetPossibilities(ByVal g As SudokuGame)
		Game = g
		For i As Integer = 0 To 8
			For j As Integer = 0 To 8
				Possibilities(i, j) = New ArrayList
			Next
		Next
		CalcPossibilities()
		Dim Temp As Integer
		For i As Integer = 0 To 8
			For j As Integer = 0 To 8
				Game.GameBoard.Square(i, j).Possibilities.Clear()
				For Each Temp In Possibilities(i, j)
					Game.GameBoard.Square(i, j).Possibilities.Add(Temp)
				Next
			Next
		Next
	End Sub

	''' <summary>
	''' With UseLogic the game is scored at Hard for this one calculation and its difficulty is
	''' restored straight after. With no qualifying square, X and Y are -1 and Success is False.
	''' </summary>
	Public Function GetHint(ByVal g As SudokuGame, Optional ByVal UseLogic As Boolean = False) As HintResults
		Dim TempHint As HintResults
		Dim NormalDifficulty As GameDifficulty = g.Difficulty

		Game = g
		For i As Integer = 0 To 8
			For j As Integer = 0 To 8
				Possibilities(i, j) = New ArrayList
			Next
		Next
		If UseLogic Then
			g.Difficulty = GameDifficulty.Hard
		End If
		CalcPossibilities()
		g.Difficulty = NormalDifficulty
		For i As Integer = 0 To 8
			For j As Integer = 0 To 8
				If Possibilities(i, j).Count = 1 And Game.GameBoard.Square(i, j).Value = 0 Then
					TempHint.X = i
					TempHint.Y = j
					TempHint.Success = True
					TempHint.Value = Possibilities(i, j)(0)
					GetHint = TempHint
					Exit Function
				End If
			Next
		Next
		TempHint.X = -1
		TempHint.Y = -1
		TempHint.Success = False
		TempHint.Value = 0
		GetHint = TempHint
	End Function

	''' <summary>
	''' Each empty square starts with 1 to 9 and loses every value in its row, column and nonet;
	''' removing an empty peer's 0 does nothing, since 0 is never listed.
	''' </summary>
	Private Sub CalcPossibilities()
		For i As Integer = 0 To 8
			For j As Integer = 0 To 8
				Possibilities(i, j).Clear()
				If Game.GameBoard.Square(i, j).Value = 0 Then
					For x As Integer = 1 To 9
						Possibilities(i, j).Add(x)
					Next
					RemoveRowPossibilities(i, j)
					RemoveColumnPossibilities(i, j)
					RemoveNonetPossibilities(i, j)
				Else
					Possibilities(i, j).Add(Game.GameBoard.Square(i, j).Value)
				End If
			Next
		Next

		If Game.Difficulty <> GameDifficulty.Easy Then
			Dim Changed As Boolean

			Changed = True
			While Changed
				Changed = False
				For i As Integer = 0 To 8
					For j As Integer = 0 To 8
						If Possibilities(i, j).Count > 1 Then
							Changed = Changed Or RemovePossibilitiesByPossibilities(i, j)
						End If
					Next
				Next
				' Medium ends the loop after one pass; only Hard repeats while a pass changed
				' something.
				Changed = Changed And (Game.Difficulty = GameDifficulty.Hard)
			End While
		End If
	End Sub

	Private Sub RemoveRowPossibilities(ByVal x As Integer, ByVal y As Integer)
		For i As Integer = 0 To 8
			Possibilities(x, y).Remove(Game.GameBoard.Square(i, y).Value)
		Next
	End Sub

	Private Sub RemoveColumnPossibilities(ByVal x As Integer, ByVal y As Integer)
		For i As Integer = 0 To 8
			Possibilities(x, y).Remove(Game.GameBoard.Square(x, i).Value)
		Next
	End Sub

	Private Sub RemoveNonetPossibilities(ByVal x As Integer, ByVal y As Integer)
		Dim i, j As Integer
		i = x \ 3
		j = y \ 3
		For sx As Integer = 0 To 2
			For sy As Integer = 0 To 2
				Possibilities(x, y).Remove(Game.GameBoard(i, j)(sx, sy).Value)
			Next
		Next
	End Sub

	''' <summary>
	''' Narrows one square through its row (fixed x), column (fixed y) and nonet in turn, returning
	''' whether anything changed. In each unit it drops any value that is the single candidate of an
	''' empty peer. It then counts how many empty squares, this one included, still allow each
	''' digit. A digit counted once and present here can only go here, so the list becomes that
	''' digit and the later units are skipped.
	''' </summary>
	Private Function RemovePossibilitiesByPossibilities(ByVal x As Integer, ByVal y As Integer) As Boolean
		Dim i, j, Temp, NonetX, NonetY As Integer
		Dim TempRes As Boolean = False

		NonetX = x \ 3
		NonetY = y \ 3
		Dim Counts(9) As Integer
		For Temp = 1 To 9
			Counts(Temp) = 0
		Next

		For j = 0 To 8
			If Game.GameBoard.Square(x, j).Value = 0 AndAlso Possibilities(x, j).Count = 1 AndAlso Possibilities(x, y).Contains(Possibilities(x, j)(0)) AndAlso j <> y Then
				Possibilities(x, y).Remove(Possibilities(x, j)(0))
				TempRes = True
			End If
			If Game.GameBoard.Square(x, j).Value = 0 Then
				For Each Temp In Possibilities(x, j)
					Counts(Temp) += 1
				Next
			End If
		Next
		For Temp = 1 To 9
			If Counts(Temp) = 1 AndAlso Possibilities(x, y).Contains(Temp) Then
				Possibilities(x, y).Clear()
				Possibilities(x, y).Add(Temp)
				TempRes = True
			End If
			Counts(Temp) = 0
		Next
		If Possibilities(x, y).Count = 1 Then Return TempRes

		For i = 0 To 8
			If Game.GameBoard.Square(i, y).Value = 0 AndAlso Possibilities(i, y).Count = 1 AndAlso Possibilities(x, y).Contains(Possibilities(i, y)(0)) AndAlso i <> x Then
				Possibilities(x, y).Remove(Possibilities(i, y)(0))
				TempRes = True
			End If
			If Game.GameBoard.Square(i, y).Value = 0 Then
				For Each Temp In Possibilities(i, y)
					Counts(Temp) += 1
				Next
			End If
		Next
		For Temp = 1 To 9
			If Counts(Temp) = 1 AndAlso Possibilities(x, y).Contains(Temp) Then
				Possibilities(x, y).Clear()
				Possibilities(x, y).Add(Temp)
				TempRes = True
			End If
			Counts(Temp) = 0
		Next
		If Possibilities(x, y).Count = 1 Then Return TempRes

		For i = 0 To 2
			For j = 0 To 2
				' Peers sharing x or y were handled by the row and column passes, so the nonet
				' pass skips them.
				If Game.GameBoard(NonetX, NonetY)(i, j).Value = 0 AndAlso Possibilities(NonetX * 3 + i, NonetY * 3 + j).Count = 1 AndAlso NonetX * 3 + i <> x AndAlso Possibilities(x, y).Contains(Possibilities(NonetX * 3 + i, NonetY * 3 + j)(0)) AndAlso NonetY * 3 + j <> y Then
					Possibilities(x, y).Remove(Possibilities(NonetX * 3 + i, NonetY * 3 + j)(0))
					TempRes = True
				End If
				If Game.GameBoard(NonetX, NonetY)(i, j).Value = 0 Then
					For Each Temp In Possibilities(NonetX * 3 + i, NonetY * 3 + j)
						Counts(Temp) += 1
					Next
				End If
			Next
		Next
		For Temp = 1 To 9
			If Counts(Temp) = 1 AndAlso Possibilities(x, y).Contains(Temp) Then
				Possibilities(x, y).Clear()
				Possibilities(x, y).Add(Temp)
				TempRes = True
			End If
		Next
		Return TempRes
	End Function
End Module
