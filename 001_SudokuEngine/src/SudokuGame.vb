' Owns one game: its board, difficulty, game number and seeded Random, and drives the engine
' modules over them. NewGame builds a board on a worker thread that generates a full grid, empties
' squares with Reverse, locks the givens left and raises RefreshBoard. Several later calls that
' read or change the board join that thread first. Games are saved and loaded either as a binary
' .csg record or as 81 characters of text.
Imports System.IO
Imports System.Reflection

Partial Public Class SudokuGame
	Public Event RefreshBoard()

	Private _difficulty As GameDifficulty
	Private _gameboard As SudokuGameboard
	Private _gamenumber As Integer
	Private _randomizer As Random
	''' <summary>
	''' Nothing until the first NewGame, which the guarded Join calls allow for.
	''' </summary>
	Private _newgamethread As System.Threading.Thread

	Public Sub New()
		_difficulty = GameDifficulty.Easy
		_gameboard = New SudokuGameboard()
		_randomizer = New Random()
	End Sub

	Public Property Difficulty() As GameDifficulty
		Get
			Return _difficulty
		End Get
		Set(ByVal value As GameDifficulty)
			_difficulty = value
		End Set
	End Property

	Public ReadOnly Property GameBoard() As SudokuGameboard
		Get
			Return _gameboard
		End Get
	End Property

	Public ReadOnly Property GameNumber() As Integer
		Get
			Return _gamenumber
		End Get
	End Property

	Public ReadOnly Property GameOver() As Boolean
		Get
			Return _gameboard.GameOver
		End Get
	End Property

	Public ReadOnly Property Randomizer() As Random
		Get
			Return _randomizer
		End Get
	End Property

	''' <summary>
	''' The drawn number, 1 to Int32.MaxValue - 1, becomes GameNumber, so passing it back rebuilds
	''' the same game.
	''' </summary>
	Public Sub NewGame(Optional ByVal NewGameDifficulty As GameDifficulty = GameDifficulty.Easy)
		Dim TempRandom As Random = New Random
		NewGame(TempRandom.Next(1, Int32.MaxValue), NewGameDifficulty)
	End Sub

	''' <summary>
	''' Seeding the randomizer with the game number means the same number replays the same random
	''' sequence for generation and removal. A generation still running is waited for first, and so
	''' are the calls below that change the board or share the solver's state with it.
	''' </summary>
	Public Sub NewGame(ByVal GameNumber As Integer, Optional ByVal NewGameDifficulty As GameDifficulty = GameDifficulty.Easy)
		Dim WorkerThread As New System.Threading.Thread(AddressOf NewGameThread)

		If _newgamethread IsNot Nothing Then _newgamethread.Join()
		_newgamethread = WorkerThread
		Difficulty = NewGameDifficulty
		_gamenumber = GameNumber
		_randomizer = New Random(GameNumber)
		_gameboard = New SudokuGameboard()
		WorkerThread.Start()
	End Sub

	''' <summary>
	''' Runs on the worker thread, so RefreshBoard handlers are called on that thread as well.
	''' </summary>
	Private Sub NewGameThread()
		GenerateBoard(Me)
		Reverse(Me)

		For i As Integer = 0 To 8
			For j As Integer = 0 To 8
				' Squares still holding a value after Reverse are the givens; RestartGame keeps
				' only locked squares.
				GameBoard.Square(i, j).Locked = GameBoard.Square(i, j).Value > 0
			Next
		Next
		Refresh()
	End Sub

	Public Sub RestartGame()
		For i As Integer = 0 To 8
			For j As Integer = 0 To 8
				If GameBoard.Square(i, j).Locked = False Then
					GameBoard.Square(i, j).Clear()
				End If
			Next
		Next
		Refresh()
	End Sub

	''' <summary>
	''' Unlocks and empties every square and sets the game number to 0; CorrectValue is left as it
	''' was.
	''' </summary>
	Public Sub BlankGame()
		If _newgamethread IsNot Nothing Then _newgamethread.Join()
		_gamenumber = 0
		For i As Integer = 0 To 8
			For j As Integer = 0 To 8
				GameBoard.Square(i, j).Clear()
				GameBoard.Square(i, j).Locked = False
			Next
		Next
		Refresh()
	End Sub

	Public Function Hint(Optional ByVal UseLogic As Boolean = False) As HintResults
		If _newgamethread IsNot Nothing Then _newgamethread.Join()
		Hint = GetHint(Me, UseLogic)
	End Function

	''' <summary>
	''' Each round recomputes candidates with Hard deduction and fills one square. It stops at the
	''' first round with no single-candidate empty square, so squares needing more than that logic
	''' stay empty.
	''' </summary>
	Public Sub SolveAll()
		Dim TheHint As HintResults
		If _newgamethread IsNot Nothing Then _newgamethread.Join()
		Do
			TheHint = GetHint(Me, True)
			If TheHint.Success Then
				Me.GameBoard.Square(TheHint.X, TheHint.Y).Value = TheHint.Value
			End If
		Loop While TheHint.Success
		Refresh()
	End Sub

	Public Sub ShowSolution()
		For i As Integer = 0 To 8
			For j As Integer = 0 To 8
				GameBoard.Square(i, j).Value = GameBoard.Square(i, j).CorrectValue
			Next
		Next
		Refresh()
	End Sub

	''' <summary>
	''' Easy limits candidates to plain row, column and nonet elimination; the difficulty is
	''' restored afterwards.
	''' </summary>
	Public Sub ShowPossibilities()
		Dim OldDifficulty As GameDifficulty

		If _newgamethread IsNot Nothing Then _newgamethread.Join()
		OldDifficulty = Difficulty
		Difficulty = GameDifficulty.Easy
		GetPossibilities(Me)
		Difficulty = OldDifficulty
		Refresh()
	End Sub

	''' <summary>
	''' Medium adds one pass of candidate-based deduction, so lists can be shorter than
	''' ShowPossibilities gives.
	''' </summary>
	Public Sub ShowAllPossibilities()
		Dim OldDifficulty As GameDifficulty

		If _newgamethread IsNot Nothing Then _newgamethread.Join()
		OldDifficulty = Me.Difficulty
		Difficulty = GameDifficulty.Medium
		GetPossibilities(Me)
		Difficulty = OldDifficulty
		Refresh()
	End Sub

	Public Sub ClearPossibilities()
		For i As Integer = 0 To 8
			For j As Integer = 0 To 8
				GameBoard.Square(i, j).Possibilities.Clear()
			Next
		Next
		Refresh()
	End Sub

	Public Sub LoadFromFile(ByVal FileName As String)
		If _newgamethread IsNot Nothing Then _newgamethread.Join()
		' Only the extension .csg selects the binary reader; any other name is read as text.
		Select Case IO.Path.GetExtension(FileName)
			Case ".csg"
				LoadBinaryFile(FileName)
			Case Else
				LoadTextFile(FileName)
		End Select
		Refresh()
	End Sub

	Private Sub LoadTextFile(ByVal FileName As String)
		Dim TheText As String
		Dim Reader As New System.IO.StreamReader(FileName)
		TheText = Reader.ReadToEnd()
		Reader.Close()
		FromASCII(TheText)
	End Sub

	Public Sub SaveToFile(ByVal FileName As String)
		Select Case IO.Path.GetExtension(FileName)
			Case ".csg"
				SaveBinaryFile(FileName)
			Case Else
				SaveTextFile(FileName)
		End Select
	End Sub

	Private Sub SaveBinaryFile(ByVal FileName As String)
		'csg str GameNumber bool lock byte val byte corrval (bool bool bool bool bool bool bool bool bool possval){81}
		Dim FStream As New System.IO.FileStream(FileName, FileMode.Create)
		Dim BWriter As New System.IO.BinaryWriter(FStream)
		Dim FileType As Char() = {"c"c, "s"c, "g"c}

		' Order: three chars, the assembly version as a length-prefixed string, the game number as
		' a 32-bit integer, then each square with i outer and j inner. The nine bools tell whether
		' 1 to 9 are in the square's list.
		BWriter.Write(FileType)
		BWriter.Write(Assembly.GetExecutingAssembly.GetName.Version.ToString)
		BWriter.Write(Me.GameNumber)
		For i As Integer = 0 To 8
			For j As Integer = 0 To 8
				BWriter.Write(Me.GameBoard.Square(i, j).Locked)
				BWriter.Write(CType(Me.GameBoard.Square(i, j).Value, Byte))
				BWriter.Write(CType(Me.GameBoard.Square(i, j).CorrectValue, Byte))
				For W As Integer = 1 To 9
					BWriter.Write(Me.GameBoard.Square(i, j).Possibilities(W))
				Next
			Next
		Next
		FStream.Close()
	End Sub

	Private Sub SaveTextFile(ByVal FileName As String)
		Dim Writer As New System.IO.StreamWriter(FileName)
		Writer.Write(ToASCII)
		Writer.Close()
	End Sub

	Public Sub Refresh()
		RaiseEvent RefreshBoard()
	End Sub

	Public Sub FixBoard()
		For i As Integer = 0 To 8
			For j As Integer = 0 To 8
				Me.GameBoard.Square(i, j).Locked = Me.GameBoard.Square(i, j).Value > 0
			Next
		Next
	End Sub

	''' <summary>
	''' Emits 81 characters with the first index varying fastest, a digit for a filled square and a
	''' dot for an empty one; e.g. a board holding only 5 at Square(1, 0) gives ".5" and 79 dots.
	''' </summary>
	Public Function ToASCII() As String
		Dim TheString As String

		For i = 0 To 8
			For j = 0 To 8
				TheString &= IIf(GameBoard.Square(j, i).Value > 0, GameBoard.Square(j, i).Value, ".")
			Next
		Next

		Return TheString
	End Function

	''' <summary>
	''' Characters the pattern does not match are skipped, so line breaks and separators are
	''' allowed. Each dot or digit fills the next square in ToASCII's order and unlocks it, leaving
	''' CorrectValue untouched; reading stops after 81 squares.
	''' </summary>
	Public Sub FromASCII(ByVal ascii As String)
		If _newgamethread IsNot Nothing Then _newgamethread.Join()
		Dim TheRegEx As New System.Text.RegularExpressions.Regex("\s*(?<digit>\.|\d)")
		Dim TheMatch As System.Text.RegularExpressions.Match
		Dim x, y As Integer

		For Each TheMatch In TheRegEx.Matches(ascii)
			If TheMatch.Success AndAlso TheMatch.Groups("digit").Success Then
				GameBoard.Square(x, y).Locked = False
				If TheMatch.Groups("digit").Value = "." Then
					GameBoard.Square(x, y).Clear()
				Else
					' A "0" sets the value to 0 but, unlike ".", keeps the square's candidates.
					GameBoard.Square(x, y).Value = CInt(TheMatch.Groups("digit").Value)
				End If
				x += 1
				If x = 9 Then
					x = 0
					y += 1
				End If
				If y > 8 Then Exit For
			End If

		Next

		' After 81 squares x is 0 and y is 9; after 80, x and y are both 8 and this throws, with
		' the squares already read left changed.
		If (y < 9) Or (x > 0) Then
			Throw New Exception("Not enough data present.")
		End If

	End Sub
End Class
