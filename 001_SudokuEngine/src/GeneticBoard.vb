' Fills the game's board with a complete grid by repeated random mutation. GenerateBoard resets
' both score tables, then alternates NextGeneration and CalcFitness. NextGeneration rerolls each
' square that scores below 1 or is older than 400 generations. CalcFitness rescores squares by how
' often their value repeats in their row, column and nonet. Each reroll also sets CorrectValue, so
' the grid the loop stops on becomes the stored solution.
Partial Module GeneticBoard
	Private Game As SudokuGame
	Private Generation As Integer

	''' <summary>
	''' A square at score 1 is not rescored, so it changes again only once its Age passes 400 and
	''' NextGeneration rerolls it.
	''' </summary>
	Private Fitness(8, 8) As SquareFitness
	Private NonetFitnesses(2, 2) As NinegroupFitness

	Private Structure SquareFitness
		Dim Value As Integer
		Dim Fitness As Decimal
		Dim Age As Integer
		Dim Mutations As Integer
	End Structure

	Private Structure NinegroupFitness
		Dim Fitness As Decimal
		Dim GridFitness As Decimal
	End Structure

	''' <summary>
	''' With every score reset to 0, the first generation rerolls all 81 squares; the loop ends once
	''' CalcFitness returns at least 0.9.
	''' </summary>
	Public Sub GenerateBoard(ByVal game As SudokuGame)
		Generation = 0
		GeneticBoard.Game = game

		Dim TotalFitness As Decimal

		For i As Integer = 0 To 8
			For j As Integer = 0 To 8
				Fitness(i, j) = New SquareFitness
			Next
		Next

		For i As Integer = 0 To 2
			For j As Integer = 0 To 2
				NonetFitnesses(i, j) = New NinegroupFitness
			Next
		Next

		Do
			NextGeneration()
			Generation += 1
			TotalFitness = CalcFitness()
		Loop Until CSng(TotalFitness) >= CSng(0.9)
	End Sub

	Public ReadOnly Property GenerationCount() As Integer
		Get
			Return Generation
		End Get
	End Property

	Private Sub NextGeneration()
		For X As Integer = 0 To 2
			For Y As Integer = 0 To 2
				If NonetFitnesses(X, Y).Fitness = CSng(1) Then
					If NonetFitnesses(X, Y).GridFitness < CSng(9) Then
						SwapUnfit(X, Y)
					End If
				End If
			Next
		Next
		For x As Integer = 0 To 8
			For y As Integer = 0 To 8
				If Fitness(x, y).Fitness < CSng(1) OrElse Fitness(x, y).Age > 400 Then
					Fitness(x, y).Mutations += 1
					Fitness(x, y).Age = 0
					Fitness(x, y).Fitness = 0
					' Next(1, 10) draws from 1 to 9.
					Game.GameBoard.Square(x, y).Value = Game.Randomizer.Next(1, 10)
					Game.GameBoard.Square(x, y).CorrectValue = Game.GameBoard.Square(x, y).Value
				Else
					Fitness(x, y).Age += 1
				End If
			Next
		Next
	End Sub

	''' <summary>
	''' Starts at 1 and multiplies in each rescored square, so squares already at 1 leave it
	''' unchanged; e.g. two rescored squares at 0.5 with the rest at 1 give 0.25.
	''' </summary>
	Private Function CalcFitness() As Decimal
		Dim TotalFitness As Decimal
		Dim x As Integer
		Dim y As Integer
		Dim z As Integer
		Dim TempNonetFitness, TempRowFitness, TempColFitness As Single

		TempNonetFitness = 0
		TempRowFitness = 0
		TempColFitness = 0
		TotalFitness = 1

		For i As Integer = 0 To 2
			For j As Integer = 0 To 2
				NonetFitnesses(i, j).Fitness = CalcNonetFitness(i, j)
				NonetFitnesses(i, j).GridFitness = 0
			Next
		Next

		For i As Integer = 0 To 8
			For j As Integer = 0 To 8
				If Fitness(i, j).Fitness < CSng(1) Then
					x = RowFitness(i, j)
					y = ColumnFitness(i, j)
					z = NonetFitness(i, j)
					TempRowFitness = Math.Max(TempRowFitness, x)
					TempColFitness = Math.Max(TempColFitness, y)
					TempNonetFitness = Math.Max(TempNonetFitness, z)
					' Past age 100 the fresh score replaces the old one; younger squares keep the
					' best score seen since their last reroll.
					If Fitness(i, j).Age > 100 Then
						Fitness(i, j).Fitness = (x + y + z) / 3
					Else
						Fitness(i, j).Fitness = Math.Max(Fitness(i, j).Fitness, (x + y + z) / 3)
					End If
					' The Temp values are running maxima over the squares scanned so far, so a
					' square below their mean is set to 0.33.
					If Fitness(i, j).Fitness < (TempNonetFitness + TempRowFitness + TempColFitness) / 3.0 Then
						Fitness(i, j).Fitness = 0.33
					End If
					TotalFitness = TotalFitness * Fitness(i, j).Fitness
				End If
				' Squares already at 1 skip rescoring but still add to their nonet's sum.
				NonetFitnesses(i \ 3, j \ 3).GridFitness += Fitness(i, j).Fitness
			Next
		Next
		For x = 0 To 2
			For y = 0 To 2
				' Nine squares at 1 sum to 9 and give 1; any lower sum gives more than 1.
				NonetFitnesses(x, y).GridFitness = 9 / CDbl(NonetFitnesses(x, y).GridFitness)
			Next
		Next
		Return TotalFitness
	End Function

	''' <summary>
	''' E.g. 7 distinct values among the nine give 7/9; all distinct give 1.
	''' </summary>
	Private Function CalcNonetFitness(ByVal nx As Integer, ByVal ny As Integer) As Decimal
		Dim NewFitnesses As New ArrayList
		Dim TheNonet As SudokuNonet
		Dim x, y As Integer

		TheNonet = Game.GameBoard(nx, ny)
		For x = 0 To 2
			For y = 0 To 2
				If Not NewFitnesses.Contains(TheNonet(x, y).Value) Then NewFitnesses.Add(TheNonet(x, y).Value)
			Next
		Next

		Return NewFitnesses.Count / 9
	End Function

	''' <summary>
	''' 1 over how many squares with the same y hold this value, the square itself included, so a
	''' value seen three times scores 1/3.
	''' </summary>
	Private Function RowFitness(ByVal x As Integer, ByVal y As Integer) As Decimal
		Dim Temp As Integer
		Dim TempValue As Integer = Game.GameBoard.Square(x, y).Value

		For i As Integer = 0 To 8
			If Game.GameBoard.Square(i, y).Value = TempValue Then Temp += 1
		Next
		Return 1 / Temp
	End Function

	Private Function ColumnFitness(ByVal x As Integer, ByVal y As Integer) As Decimal
		Dim Temp As Integer
		Dim TempValue As Integer = Game.GameBoard.Square(x, y).Value

		For i As Integer = 0 To 8
			If Game.GameBoard.Square(x, i).Value = TempValue Then Temp += 1
		Next
		Return 1 / Temp
	End Function

	Private Function NonetFitness(ByVal x As Integer, ByVal y As Integer) As Decimal
		Dim Temp As Integer
		Dim i, j As Integer
		Dim TempValue As Integer = Game.GameBoard.Square(x, y).Value

		i = x \ 3
		j = y \ 3

		For sx As Integer = 0 To 2
			For sy As Integer = 0 To 2
				If Game.GameBoard(i, j)(sx, sy).Value = TempValue Then Temp += 1
			Next
		Next
		Return 1 / Temp
	End Function
End Module
