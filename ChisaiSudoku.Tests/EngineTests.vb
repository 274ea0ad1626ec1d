''' <summary>
''' Tests SudokuGame on its own, with no window. Games are generated by number and difficulty and
''' checked as valid grids against their CorrectValue solution. They are then driven through
''' restart, blank, hints, possibilities, and binary and text save and load. NewGame reports that it
''' is finished through the RefreshBoard event, so every generated game goes through Generated,
''' which waits for that event before any assertion reads the board. Boards are compared through
''' ToASCII, an 81-character string with "." for each empty square, and through Solution, which
''' builds the matching 81 digits from CorrectValue.
''' </summary>
Public Class EngineTests
    ''' <summary>
    ''' The handler is attached before NewGame is called, so an event raised at once is still
    ''' caught. WaitOne allows up to 60 seconds, and a false result fails the test with the message
    ''' given.
    ''' </summary>
    Private Shared Function Generated(ByVal number As Integer, Optional ByVal level As GameDifficulty = GameDifficulty.Easy) As SudokuGame
        Dim game As New SudokuGame
        Dim done As New Threading.ManualResetEvent(False)
        AddHandler game.RefreshBoard, Sub() done.Set()
        game.NewGame(number, level)
        Assert.True(done.WaitOne(60000), "RefreshBoard was not raised")
        Return game
    End Function

    ''' <summary>
    ''' y is the outer loop, so the string runs row by row, in the same order as ToASCII: character
    ''' i belongs to square (i Mod 9, i \ 9).
    ''' </summary>
    Private Shared Function Solution(ByVal game As SudokuGame) As String
        Dim s As String = ""
        For y As Integer = 0 To 8
            For x As Integer = 0 To 8
                s &= game.GameBoard.Square(x, y).CorrectValue
            Next
        Next
        Return s
    End Function

    ''' <summary>Each row, column and nonet of the 81 digits holds 1 to 9.</summary>
    Private Shared Sub AssertValidGrid(ByVal s As String)
        ' For each i, collects row i, column i and nonet i. Nonet i starts at row (i \ 3) * 3 and
        ' column (i Mod 3) * 3, and j walks its nine cells three to a row.
        For i As Integer = 0 To 8
            Dim row, col, box As String
            row = "" : col = "" : box = ""
            For j As Integer = 0 To 8
                row &= s(i * 9 + j)
                col &= s(j * 9 + i)
                ' Example: i = 5 and j = 4 give row 3 + 1 = 4 and column 6 + 1 = 7, so index 4 * 9
                ' + 7 = 43.
                box &= s(((i \ 3) * 3 + j \ 3) * 9 + (i Mod 3) * 3 + j Mod 3)
            Next
            For Each part As String In {row, col, box}
                ' Sorting the nine characters and comparing them with "123456789" catches both a
                ' repeated digit and a 0 left by an unfilled square.
                Assert.Equal("123456789", New String(part.OrderBy(Function(c) c).ToArray()))
            Next
        Next
    End Sub

    <Fact>
    Public Sub NewGameByNumberIsValidRepeatableAndLocksTheGivens()
        ' Covers small numbers and one near Integer.MaxValue. Each must give a valid solution,
        ' keep its number, and give the same puzzle when generated a second time.
        For Each number As Integer In {1, 2, 77, Integer.MaxValue - 1}
            Dim game As SudokuGame = Generated(number)
            AssertValidGrid(Solution(game))
            Assert.Equal(number, game.GameNumber)
            Assert.Equal(game.ToASCII(), Generated(number).ToASCII())
            For x As Integer = 0 To 8
                For y As Integer = 0 To 8
                    Dim s As SudokuSquare = game.GameBoard.Square(x, y)
                    ' A square is locked exactly when it holds a given, and each given equals the
                    ' solution digit for that square.
                    Assert.Equal(s.Value > 0, s.Locked)
                    If s.Value > 0 Then Assert.Equal(s.CorrectValue, s.Value)
                Next
            Next
            ' Requires at least 17 givens and at least one empty square.
            Assert.InRange(game.GameBoard.FilledCount, 17, 80)
        Next
        ' A game started while another is still being built comes out as it does on its own.
        Dim twice As New SudokuGame
        Dim refreshed As Integer
        ' Counts RefreshBoard events with Interlocked, while the test thread polls the count until
        ' both games are done or 60 seconds have passed.
        AddHandler twice.RefreshBoard, Sub() Threading.Interlocked.Increment(refreshed)
        twice.NewGame(11)
        ' Called at once, before the build started for game 11 has had time to finish.
        twice.NewGame(12)
        Dim limit As Date = Now.AddSeconds(60)
        Do Until refreshed = 2 OrElse Now > limit
            Threading.Thread.Sleep(20)
        Loop
        ' Whichever build finishes last, the board must equal a fresh game 12.
        Assert.Equal(Generated(12).ToASCII(), twice.ToASCII())
    End Sub

    <Fact>
    Public Sub HarderGamesGiveNoMoreGivens()
        ' Compares the same game number at two levels, so Hard may remove more givens but never
        ' add any.
        Assert.True(Generated(5, GameDifficulty.Hard).GameBoard.FilledCount <= Generated(5, GameDifficulty.Easy).GameBoard.FilledCount)
    End Sub

    <Fact>
    Public Sub RestartKeepsOnlyTheGivensAndBlankEmptiesTheBoard()
        Dim game As SudokuGame = Generated(3)
        Dim puzzle As String = game.ToASCII()
        ' i is the first "." in row order, so it is square (i Mod 9, i \ 9), as used below.
        Dim i As Integer = puzzle.IndexOf("."c)
        game.ShowSolution()
        Assert.True(game.GameOver)
        ' The mark is added after ShowSolution has ended the game, to check that RestartGame
        ' clears marks as well as entered values.
        game.GameBoard.Square(i Mod 9, i \ 9).Possibilities.Add(4)
        game.RestartGame()
        Assert.Equal(puzzle, game.ToASCII())
        Assert.Empty(game.GameBoard.Square(i Mod 9, i \ 9).Possibilities)

        ' BlankGame sets the number to 0, empties every square and unlocks them.
        game.BlankGame()
        Assert.Equal(0, game.GameNumber)
        Assert.Equal(New String("."c, 81), game.ToASCII())
        Assert.False(game.GameBoard.Square(4, 4).Locked)
    End Sub

    <Fact>
    Public Sub HintAndSolveAllFillWithTheSolution()
        Dim game As SudokuGame = Generated(4)
        Dim hint As HintResults = game.Hint()
        Assert.True(hint.Success)
        ' Hint reports an empty square and its solution digit, but leaves the square empty.
        Assert.Equal(0, game.GameBoard.Square(hint.X, hint.Y).Value)
        Assert.Equal(game.GameBoard.Square(hint.X, hint.Y).CorrectValue, hint.Value)
        game.SolveAll()
        Assert.True(game.GameOver)
        ' Once SolveAll has filled the board, no square is left to hint, so Success is False.
        Assert.False(game.Hint(True).Success)
    End Sub

    <Fact>
    Public Sub PossibilitiesHoldTheSolutionAndLevelTwoNarrowsThem()
        Dim game As SudokuGame = Generated(6, GameDifficulty.Hard)
        game.ShowPossibilities()
        Dim level1 As New Dictionary(Of Integer, Integer)
        For x As Integer = 0 To 8
            For y As Integer = 0 To 8
                Dim s As SudokuSquare = game.GameBoard.Square(x, y)
                ' Each empty square's level-one possibilities must include its solution digit. The
                ' counts are kept under the key x * 9 + y so they can be compared after level two.
                If s.Value = 0 Then Assert.Contains(CObj(s.CorrectValue), s.Possibilities.ToArray())
                level1(x * 9 + y) = s.Possibilities.Count
            Next
        Next
        ' Level two may only remove candidates: each count stays at or below its level-one count,
        ' and the solution digit survives.
        game.ShowAllPossibilities()
        For x As Integer = 0 To 8
            For y As Integer = 0 To 8
                Dim s As SudokuSquare = game.GameBoard.Square(x, y)
                If s.Value = 0 Then Assert.Contains(CObj(s.CorrectValue), s.Possibilities.ToArray())
                Assert.True(s.Possibilities.Count <= level1(x * 9 + y))
            Next
        Next
        game.ClearPossibilities()
        Assert.Empty(game.GameBoard.Square(0, 0).Possibilities)
        Assert.Empty(game.GameBoard.Square(8, 8).Possibilities)
    End Sub

    <Fact>
    Public Sub BinarySaveRoundTripsNumberValuesLocksAndMarks()
        Dim game As SudokuGame = Generated(8)
        Dim empty As SudokuSquare = Nothing
        ' Here i \ 9 is x, so the first empty square is found column by column.
        For i As Integer = 0 To 80
            If game.GameBoard.Square(i \ 9, i Mod 9).Value = 0 Then empty = game.GameBoard.Square(i \ 9, i Mod 9) : Exit For
        Next
        empty.Possibilities.Add(2)
        empty.Possibilities.Add(9)
        ' The extension selects the format. .csg is the binary format read by LoadBinaryFile,
        ' which carries the number, the locks and the marks. The text test below uses .txt
        ' instead.
        Dim file As String = IO.Path.GetTempFileName() & ".csg"
        game.SaveToFile(file)

        Dim loaded As New SudokuGame
        loaded.LoadFromFile(file)
        Assert.Equal(8, loaded.GameNumber)
        Assert.Equal(game.ToASCII(), loaded.ToASCII())
        Assert.Equal(Solution(game), Solution(loaded))
        For i As Integer = 0 To 80
            Dim a As SudokuSquare = game.GameBoard.Square(i \ 9, i Mod 9)
            Dim b As SudokuSquare = loaded.GameBoard.Square(i \ 9, i Mod 9)
            Assert.Equal(a.Locked, b.Locked)
            ' Marks are compared after sorting, so the order in which they are stored does not
            ' matter.
            Assert.Equal(a.Possibilities.Cast(Of Integer).OrderBy(Function(v) v), b.Possibilities.Cast(Of Integer).OrderBy(Function(v) v))
        Next
    End Sub

    <Fact>
    Public Sub TextSaveRoundTripsTheValuesUnlocked()
        Dim game As SudokuGame = Generated(9)
        Dim file As String = IO.Path.GetTempFileName() & ".txt"
        game.SaveToFile(file)
        ' The text file is exactly ToASCII, so it carries no number, locks or marks. Loaded
        ' squares start unlocked, and FixBoard locks the filled ones to match the original givens.
        Assert.Equal(game.ToASCII(), IO.File.ReadAllText(file))
        Dim loaded As New SudokuGame
        loaded.LoadFromFile(file)
        Assert.Equal(game.ToASCII(), loaded.ToASCII())
        Assert.False(loaded.GameBoard.Square(0, 0).Locked)
        loaded.FixBoard()
        For i As Integer = 0 To 80
            Assert.Equal(game.GameBoard.Square(i \ 9, i Mod 9).Locked, loaded.GameBoard.Square(i \ 9, i Mod 9).Locked)
        Next
    End Sub

    <Fact>
    Public Sub BadFilesAndShortTextFail()
        Dim game As New SudokuGame
        Dim notSaved As String = IO.Path.GetTempFileName() & ".csg"
        ' The first three characters, "123", are not the "csg" mark, so loading throws.
        IO.File.WriteAllText(notSaved, "123456789")
        Assert.ThrowsAny(Of Exception)(Sub() game.LoadFromFile(notSaved))
        Dim cut As String = IO.Path.GetTempFileName() & ".csg"
        Generated(10).SaveToFile(cut)
        ' Keeps the first 200 bytes of a real save. The 81 squares alone need 81 * 12 = 972 bytes
        ' (one for the lock, one for the value, one for the correct value and nine for the marks),
        ' so reading runs out with EndOfStreamException.
        IO.File.WriteAllBytes(cut, IO.File.ReadAllBytes(cut).Take(200).ToArray())
        Assert.ThrowsAny(Of IO.EndOfStreamException)(Sub() game.LoadFromFile(cut))
        ' Seven characters are far fewer than the 81 cells a board needs.
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Sub() game.FromASCII("12345.."))
        Assert.Equal("Not enough data present.", ex.Message)
    End Sub

    <Fact>
    Public Sub FromASCIIReadsRowsAndSkipsSeparators()
        Dim game As New SudokuGame
        ' Spaces and the line break are skipped. The first line gives 9 cells, and the 71 dots
        ' plus "9" give the other 72, which puts 9 at (8, 8). Four cells are filled: 1, 2, 3 and
        ' 9.
        game.FromASCII("1 2 3 . . . . . . " & vbCrLf & New String("."c, 71) & "9")
        Assert.Equal(1, game.GameBoard.Square(0, 0).Value)
        Assert.Equal(3, game.GameBoard.Square(2, 0).Value)
        Assert.Equal(9, game.GameBoard.Square(8, 8).Value)
        Assert.Equal(4, game.GameBoard.FilledCount)
    End Sub
End Class
