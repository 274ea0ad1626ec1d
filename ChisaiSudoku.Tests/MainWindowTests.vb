''' <summary>
''' Tests the main form through its menus. It checks the splash panel, the title and the status bar,
''' opening a saved game at start, choosing a game by number, restart, the blank board, pause and
''' the clock, and the file dialogs. It also covers exit and saved settings, the clipboard, options,
''' preferences, hints, cross hatching, possibilities and the about box. Windows opened by a menu
''' click are handled through Answering, which takes the click and one handler per window, in order.
''' Its result is read as the list of texts seen, one for each window answered.
''' </summary>
<Collection("Windows")>
Public Class MainWindowTests
    Inherits MainFormTest

    Private Sub NewGame()
        Generate(f, Sub() f.mnuNewGame.PerformClick())
    End Sub

    <Fact>
    Public Sub StartOpensSplashAndNewGameFillsTheGrid()
        ' The splash panel shows before any game exists and hides once one is generated.
        Assert.True(f.pnlSplash.Visible)
        NewGame()
        Assert.False(f.pnlSplash.Visible)
        Assert.StartsWith("Chisai Sudoku - Game #", f.Text)
        Assert.Equal("Difficulty: Easy", f.sbpDifficulty.Text)
        Assert.Equal(String.Format("{0}/81", f.Game.GameBoard.FilledCount), f.sbpCompleted.Text)
        ' Givens are drawn in GivenColor, so setting it to Lime makes them countable.
        f.SudokuGamegrid1.GivenColor = Color.Lime
        Assert.True(Pixels(f.SudokuGamegrid1, Color.Lime) > 0)
    End Sub

    <Fact>
    Public Sub StartWithASavedGameOpensIt()
        Dim file As String = IO.Path.GetTempFileName() & ".txt"
        ' A .txt file holding an 81-character board is opened when the form is shown, and play
        ' starts on it.
        IO.File.WriteAllText(file, "5" & New String("."c, 80))
        Dim g As New frmMain With {.FileToLoad = file}
        g.Show()
        Application.DoEvents()
        Assert.Equal(5, g.Game.GameBoard.Square(0, 0).Value)
        Assert.Equal(GameStatus.Playing, g.SudokuGamegrid1.Status)
        g.Dispose()
        ' A single character is too little for a board, so opening fails with one message box and
        ' the splash panel stays up.
        IO.File.WriteAllText(file, "5")
        g = New frmMain With {.FileToLoad = file}
        Dim seen As List(Of String) = Answering(Sub() g.Show(), Reply(DialogResult.OK))
        Assert.StartsWith("Unabled to open saved game in file " & file, seen.Single())
        Assert.True(g.pnlSplash.Visible)
        g.Dispose()
    End Sub

    <Fact>
    Public Sub SelectGameChecksTheNumberAndReplaysIt()
        Dim d As New frmOpenGame
        d.Show()
        Dim messages As New List(Of String)
        ' The empty text, the letters and a number above Integer.MaxValue (2147483647) give
        ' "Invalid number."; 0 and -5 parse as numbers but are rejected by the range check.
        For Each text As String In {"", "abc", "99999999999", "0", "-5"}
            d.txtGameNumber.Text = text
            messages.AddRange(Answering(Sub() d.btnOK.PerformClick(), Reply(DialogResult.OK)))
        Next
        d.Dispose()
        Assert.Equal(5, messages.Count)
        Assert.All(messages.Take(3), Sub(m) Assert.StartsWith("Invalid number.", m))
        Assert.All(messages.Skip(3), Sub(m) Assert.StartsWith("Game numbers must be", m))

        ' Types 12 into the dialog the menu opens and confirms it.
        Dim choose12 As Action(Of Form) = Sub(dialog)
                                              CType(dialog, frmOpenGame).txtGameNumber.Text = "12"
                                              CType(dialog, frmOpenGame).btnOK.PerformClick()
                                          End Sub
        Generate(f, Sub() Answering(Sub() f.mnuSelectGame.PerformClick(), choose12))
        Dim first As String = f.Game.ToASCII()
        Assert.Equal(12, f.Game.GameNumber)
        ' Choosing 12 a second time must give the same puzzle.
        Generate(f, Sub() Answering(Sub() f.mnuSelectGame.PerformClick(), choose12))
        Assert.Equal(first, f.Game.ToASCII())
    End Sub

    <Fact>
    Public Sub BlankBoardAndRestart()
        NewGame()
        Dim puzzle As String = f.Game.ToASCII()
        f.Game.ShowSolution()
        ' Restart asks first: No keeps the solved board, and Yes puts the original puzzle back.
        Answering(Sub() f.mnuRestartGame.PerformClick(), Reply(DialogResult.No))
        Assert.True(f.Game.GameOver)
        Answering(Sub() f.mnuRestartGame.PerformClick(), Reply(DialogResult.Yes))
        Assert.Equal(puzzle, f.Game.ToASCII())

        f.mnuBlankBoard.PerformClick()
        Assert.Equal(0, f.Game.GameNumber)
        Assert.Equal(0, f.Game.GameBoard.FilledCount)
        ' The title bar shows the board as a custom game instead of a numbered one.
        Assert.Equal("Chisai Sudoku - Custom Game", f.Text)
    End Sub

    <Fact>
    Public Sub PauseHidesTheValuesAndStopsTheClock()
        NewGame()
        f.SudokuGamegrid1.GivenColor = Color.Lime
        f.mnuPause.PerformClick()
        Assert.Equal(GameStatus.Paused, f.SudokuGamegrid1.Status)
        ' While paused, the grid draws no givens, and the time label must stay the same for 2.5
        ' seconds.
        Assert.Equal(0, Pixels(f.SudokuGamegrid1, Color.Lime))
        Dim shown As String = f.sbpTimeTaken.Text
        Dim limit As Date = Now.AddSeconds(2.5)
        WaitFor(Function() Now > limit)
        Assert.Equal(shown, f.sbpTimeTaken.Text)
        f.mnuPause.PerformClick()
        ' After resuming, the givens are drawn again and the label must change.
        Assert.True(Pixels(f.SudokuGamegrid1, Color.Lime) > 0)
        WaitFor(Function() f.sbpTimeTaken.Text <> shown, 5)
    End Sub

    <Fact>
    Public Sub TheClockCountsOnlyNumberedGames()
        f.mnuBlankBoard.PerformClick()
        ' The timer is started by hand on a blank board, yet the label stays at 00:00, because
        ' only a numbered game is timed.
        f.tmrTimeTaken.Start()
        Dim limit As Date = Now.AddSeconds(2.5)
        WaitFor(Function() Now > limit)
        Assert.Equal("00:00", f.sbpTimeTaken.Text)
        NewGame()
        WaitFor(Function() f.sbpTimeTaken.Text = "00:02", 5)
    End Sub

    <Fact>
    Public Sub OpenAndSaveThroughTheFileDialogs()
        NewGame()
        Dim file As String = IO.Path.GetTempFileName() & ".csg"
        ' The save and open dialogs are given the path before the click, and AcceptFile confirms
        ' them.
        f.sfdSaveGame.FileName = file
        Answering(Sub() f.mnuSaveGame.PerformClick(), AddressOf AcceptFile)
        Dim saved As String = f.Game.ToASCII()
        Dim number As Integer = f.Game.GameNumber
        f.mnuBlankBoard.PerformClick()

        f.ofdOpenSavedGame.FileName = file
        Answering(Sub() f.mnuOpenGame.PerformClick(), AddressOf AcceptFile)
        Assert.Equal(saved, f.Game.ToASCII())
        Assert.Equal(number, f.Game.GameNumber)

        IO.File.WriteAllText(file, "not a game")
        ' With a file that is not a game, the open dialog is the first window answered and the
        ' error box the second, hence seen(1).
        Dim seen As List(Of String) = Answering(Sub() f.mnuOpenGame.PerformClick(), AddressOf AcceptFile, Reply(DialogResult.OK))
        Assert.StartsWith("Unabled to open saved game", seen(1))
    End Sub

    <Fact>
    Public Sub ExitAsksWhileANumberedGameIsPlayedAndSavesTheSettings()
        NewGame()
        f.mnuHard.PerformClick()
        f.mnuAlwaysOnTop.PerformClick()
        ' Exit asks only while a numbered game is played: No keeps the form open, and Yes closes
        ' it and stores Hard as DefaultDifficulty.
        Dim asked As List(Of String) = Answering(Sub() f.mnuExit.PerformClick(), Reply(DialogResult.No))
        Assert.StartsWith("You are currently playing a game.", asked.Single())
        Assert.True(f.Visible)
        Answering(Sub() f.mnuExit.PerformClick(), Reply(DialogResult.Yes))
        Assert.False(f.Visible)
        Assert.Equal("Hard", Settings.GetValue("DefaultDifficulty", ""))

        ' A new form reads back the difficulty and TopMost. It is then set to Easy and Always On
        ' Top is toggled again before it closes, so later forms do not start with these.
        Dim again As frmMain = NewMain()
        Assert.Equal(GameDifficulty.Hard, again.NewGameDifficulty)
        Assert.True(again.TopMost)
        again.mnuEasy.PerformClick()
        again.mnuAlwaysOnTop.PerformClick()
        again.Close()
        again.Dispose()
    End Sub

    <Fact>
    Public Sub CopyAndPasteTheBoard()
        NewGame()
        f.mnuCopyBoard.PerformClick()
        Dim board As String = f.Game.ToASCII()
        Assert.Equal(board, Clipboard.GetText())
        f.mnuBlankBoard.PerformClick()
        f.mnuPasteBoard.PerformClick()
        Assert.Equal(board, f.Game.ToASCII())
        f.mnuBlankBoard.PerformClick()
        ' Paste As Givens fills the same values and also locks each filled square, checked below
        ' in row order.
        f.mnuPasteAsGivens.PerformClick()
        Assert.Equal(board, f.Game.ToASCII())
        For i As Integer = 0 To 80
            Assert.Equal(board(i) <> "."c, f.Game.GameBoard.Square(i Mod 9, i \ 9).Locked)
        Next

        ' Text that cannot be read as a board gives a single error box.
        Clipboard.SetText("12 not a board")
        Dim seen As List(Of String) = Answering(Sub() f.mnuPasteBoard.PerformClick(), Reply(DialogResult.OK))
        Assert.StartsWith("Unable to paste data from the clipboard", seen.Single())
    End Sub

    <Fact>
    Public Sub OptionsSetModeDifficultyHilightAndTopMost()
        ' The Pen and Pencil menu items set the grid's PenMode directly.
        f.mnuPencil.PerformClick()
        Assert.False(f.SudokuGamegrid1.PenMode)
        f.mnuPen.PerformClick()
        Assert.True(f.SudokuGamegrid1.PenMode)
        f.mnuMedium.PerformClick()
        Generate(f, Sub() f.mnuNewGame.PerformClick())
        Assert.Equal(GameDifficulty.Medium, f.Game.Difficulty)
        f.mnuEasy.PerformClick()
        Dim shown As Boolean = f.SudokuGamegrid1.ShowIncorrect
        ' Auto Validate toggles whether the grid shows wrong values.
        f.mnuAutoValidate.PerformClick()
        Assert.NotEqual(shown, f.SudokuGamegrid1.ShowIncorrect)
        Dim top As Boolean = f.TopMost
        f.mnuAlwaysOnTop.PerformClick()
        Assert.NotEqual(top, f.TopMost)
    End Sub

    <Fact>
    Public Sub PreferencesSaveTheColoursAndTheGridTakesThem()
        Dim pick As Action(Of Form) = Sub(d)
                                          Dim p As frmPreferences = CType(d, frmPreferences)
                                          ' The dialog's sample grid draws pencil marks in the
                                          ' current pencil colour.
                                          Assert.True(Pixels(p.SampleGrid, p.SampleGrid.PencilColor) > 0)
                                          p.pnlPenColor.BackColor = Color.Lime
                                          p.btnOK.PerformClick()
                                      End Sub
        Answering(Sub() f.mnuPreferences.PerformClick(), pick)
        ' Colours are compared through ToArgb, since a named Color is not Equal to the same ARGB
        ' value read back.
        Assert.Equal(Color.Lime.ToArgb, f.SudokuGamegrid1.PenColor.ToArgb)
        Dim again As frmMain = NewMain()
        Assert.Equal(Color.Lime.ToArgb, again.SudokuGamegrid1.PenColor.ToArgb)
        again.Dispose()
        ' Puts the stored pen colour back to blue, so later forms do not start with Lime.
        Settings.SetValue("PenColor", Color.Blue.ToArgb)
    End Sub

    <Fact>
    Public Sub HintSolveOneAndSolveAll()
        NewGame()
        ' Hint selects an empty square without filling it.
        f.mnuHint.PerformClick()
        Dim hinted As Point = f.SudokuGamegrid1.SelectedSquare
        Assert.Equal(0, f.Game.GameBoard.Square(hinted.X, hinted.Y).Value)
        Dim filled As Integer = f.Game.GameBoard.FilledCount
        ' Solve One fills one square, which it selects, with its solution digit.
        f.mnuSolveOne.PerformClick()
        Assert.Equal(filled + 1, f.Game.GameBoard.FilledCount)
        Dim s As Point = f.SudokuGamegrid1.SelectedSquare
        Assert.Equal(f.Game.GameBoard.Square(s.X, s.Y).CorrectValue, f.Game.GameBoard.Square(s.X, s.Y).Value)
        ' Solve All reports with a message, ends the game and fills all 81 squares, after which
        ' Hint finds nothing left.
        Dim seen As List(Of String) = Answering(Sub() f.mnuSolveAll.PerformClick(), Reply(DialogResult.OK))
        Assert.Equal("I solved as much as possible.", seen.Single())
        Assert.True(f.Game.GameOver)
        Assert.Equal("81/81", f.sbpCompleted.Text)
        seen = Answering(Sub() f.mnuHint.PerformClick(), Reply(DialogResult.OK))
        Assert.Equal("There are no more solvable squares.", seen.Single())
    End Sub

    <Fact>
    Public Sub CrossHatchDrawsArrowsForOneDigit()
        NewGame()
        f.SudokuGamegrid1.CrossHatchColor = Color.Lime
        f.mnuCrossHatch5.PerformClick()
        Assert.Equal(5, f.SudokuGamegrid1.CrossHatchNumber)
        Assert.True(Pixels(f.SudokuGamegrid1, Color.Lime) > 0)
        ' Clicking the same cross-hatch item again turns cross hatching off and removes the
        ' drawing.
        f.mnuCrossHatch5.PerformClick()
        Assert.Equal(0, f.SudokuGamegrid1.CrossHatchNumber)
        Assert.Equal(0, Pixels(f.SudokuGamegrid1, Color.Lime))

        ' A down arrow runs through the middle of its square's column: sampled just below a square
        ' in the last column of a nonet, where a misplaced arrow would miss.
        Dim g As SudokuGamegrid = f.SudokuGamegrid1
        ' Square (x, y) starts after x \ 3 + 1 borders plus x square widths, and likewise for y.
        ' The sample is half a width in and 3 pixels below the square's bottom edge. Example:
        ' border 4, w = 42 and x = 2 give x = 4 + 84 + 21 = 109.
        Dim w As Integer = (g.Width - g.BorderThickness * 4) \ 9, h As Integer = (g.Height - g.BorderThickness * 4) \ 9
        Dim shot As New Bitmap(g.Width, g.Height)
        Dim found As Boolean
        ' Columns 2 and 5 each end a nonet, and rows 0 to 5 leave room below the square. found is
        ' ORed over every given in those cells, so one arrow at the right place is enough.
        For Each x As Integer In {2, 5}
            For y As Integer = 0 To 5
                Dim value As Integer = f.Game.GameBoard.Square(x, y).Value
                If value = 0 Then Continue For
                g.CrossHatchNumber = value
                g.DrawToBitmap(shot, New Rectangle(Point.Empty, shot.Size))
                found = found Or shot.GetPixel((x \ 3 + 1) * g.BorderThickness + x * w + w \ 2, (y \ 3 + 1) * g.BorderThickness + (y + 1) * h + 3).ToArgb = Color.Lime.ToArgb
            Next
        Next
        Assert.True(found)

        g.SelectedSquare = FirstSquare(f.Game, True)
        ' Cross Hatch in the grid menu takes the selected given's value, and Remove Cross Hatch
        ' sets the number back to 0.
        f.SudokuGamegrid1.mnuCrossHatch.PerformClick()
        Dim given As Point = f.SudokuGamegrid1.SelectedSquare
        Assert.Equal(f.Game.GameBoard.Square(given.X, given.Y).Value, f.SudokuGamegrid1.CrossHatchNumber)
        f.SudokuGamegrid1.mnuRemoveCrossHatch.PerformClick()
        Assert.Equal(0, f.SudokuGamegrid1.CrossHatchNumber)
    End Sub

    <Fact>
    Public Sub PossibilitiesAreShownAndCleared()
        NewGame()
        f.SudokuGamegrid1.PencilColor = Color.Lime
        f.mnuShowPossibilities.PerformClick()
        Dim empty As Point = FirstSquare(f.Game, False)
        Assert.NotEmpty(f.Game.GameBoard.Square(empty.X, empty.Y).Possibilities)
        Assert.True(Pixels(f.SudokuGamegrid1, Color.Lime) > 0)
        ' Level two narrows the marks, but an empty square keeps at least one.
        f.mnuShowPossibilitiesLevel2.PerformClick()
        Assert.NotEmpty(f.Game.GameBoard.Square(empty.X, empty.Y).Possibilities)
        f.mnuClearPossibilities.PerformClick()
        Assert.Empty(f.Game.GameBoard.Square(empty.X, empty.Y).Possibilities)
        Assert.Equal(0, Pixels(f.SudokuGamegrid1, Color.Lime))
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionAndClosesByOK()
        Dim version As String = ""
        Answering(Sub() f.mnuAbout.PerformClick(), Sub(d)
                                                      version = CType(d, frmAbout).lblVersion.Text
                                                      CType(d, frmAbout).btnOK.PerformClick()
                                                  End Sub)
        ' The label must show the assembly version after the word "Version".
        Assert.Equal("Version " & GetType(frmMain).Assembly.GetName().Version.ToString(), version)
    End Sub
End Class
