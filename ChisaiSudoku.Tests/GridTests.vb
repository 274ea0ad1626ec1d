''' <summary>
''' Drives the game grid of the main form with simulated clicks and key presses. It checks
''' selection, pen and pencil entry, locked givens, colouring of wrong values, the context menu and
''' when a game counts as won. Each test first generates a game through the New Game menu, then
''' picks squares with FirstSquare, passing True for a given and False for an empty square. Drawing
''' is checked by setting one of the grid's colours to Lime and counting Lime pixels. Sharing the
''' "Windows" xUnit collection keeps these tests from running at the same time as the other form
''' tests.
''' </summary>
<Collection("Windows")>
Public Class GridTests
    Inherits MainFormTest

    ''' <summary>
    ''' f is the main form supplied by MainFormTest; g is its game grid.
    ''' </summary>
    Private g As SudokuGamegrid = f.SudokuGamegrid1

    ''' <summary>Selects the game's first empty square.</summary>
    Private Function SelectEmptySquare() As SudokuSquare
        g.SelectedSquare = FirstSquare(f.Game, False)
        Return f.Game.GameBoard.Square(g.SelectedSquare.X, g.SelectedSquare.Y)
    End Function

    <Fact>
    Public Sub ClicksAndArrowsSelectAndDigitsEnter()
        Generate(f, Sub() f.mnuNewGame.PerformClick())
        ' Square (4, 7): past one border band on x and two on y.
        Dim b As Integer = g.BorderThickness
        ' A square's width is the grid width less four border widths, divided by nine. The click
        ' adds one border for the outer edge and one for each nonet band crossed, then goes 2
        ' pixels into the square. Example: width 400 and border 4 give (400 - 16) \ 9 = 42, so x =
        ' 8 + 42 * 4 + 2 = 178.
        Click(g, b * 2 + ((g.Width - b * 4) \ 9) * 4 + 2, b * 3 + ((g.Height - b * 4) \ 9) * 7 + 2)
        Assert.Equal(New Point(4, 7), g.SelectedSquare)
        g.SelectedSquare = New Point(0, 0)
        ' Selection wraps around the edges: Left and Up from (0, 0) reach (8, 8), and Right and
        ' Down bring it back.
        Press(g, Keys.Left)
        Press(g, Keys.Up)
        Assert.Equal(New Point(8, 8), g.SelectedSquare)
        Press(g, Keys.Right)
        Press(g, Keys.Down)
        Assert.Equal(New Point(0, 0), g.SelectedSquare)

        Dim square As SudokuSquare = SelectEmptySquare()
        ' Both the top-row digit keys and the NumPad keys enter values, and the second key
        ' replaces the first.
        Press(g, Keys.D7)
        Assert.Equal(7, square.Value)
        Press(g, Keys.NumPad3)
        Assert.Equal(3, square.Value)
        Assert.Equal(String.Format("{0}/81", f.Game.GameBoard.FilledCount), f.sbpCompleted.Text)
        Press(g, Keys.Delete)
        Assert.Equal(0, square.Value)
    End Sub

    <Fact>
    Public Sub PencilTogglesMarksAndCtrlFlipsTheModeForOneDigit()
        Generate(f, Sub() f.mnuNewGame.PerformClick())
        Dim square As SudokuSquare = SelectEmptySquare()
        ' Ctrl flips the mode for one key: in pen mode Ctrl+4 pencils 4 in, and PenMode itself
        ' stays on.
        Press(g, Keys.D4 Or Keys.Control)
        Assert.Equal(0, square.Value)
        Assert.Equal({4}, square.Possibilities.Cast(Of Integer))
        Assert.True(g.PenMode)

        f.mnuPencil.PerformClick()
        Press(g, Keys.D6)
        ' In pencil mode a second 4 toggles off the mark set above, which leaves only 6.
        Press(g, Keys.D4)
        Assert.Equal({6}, square.Possibilities.Cast(Of Integer))
        ' In pencil mode Ctrl+2 writes 2 as a value and clears the square's marks.
        Press(g, Keys.D2 Or Keys.Control)
        Assert.Equal(2, square.Value)
        Assert.Empty(square.Possibilities)
        Assert.False(g.PenMode)
        ' Unlike Delete, Back leaves the value in place.
        Press(g, Keys.Back)
        Assert.Equal(2, square.Value)
    End Sub

    <Fact>
    Public Sub GivensStayLockedAndWrongValuesTurnRed()
        Generate(f, Sub() f.mnuNewGame.PerformClick())
        Dim given As Point = FirstSquare(f.Game, True)
        Dim value As Integer = f.Game.GameBoard.Square(given.X, given.Y).Value
        g.SelectedSquare = given
        ' Tries to write a different digit over the given and then to delete it. Both must leave
        ' the given's value unchanged.
        Press(g, If(value = 9, Keys.D1, Keys.D9))
        Press(g, Keys.Delete)
        Assert.Equal(value, f.Game.GameBoard.Square(given.X, given.Y).Value)

        Dim empty As Point = FirstSquare(f.Game, False)
        Dim square As SudokuSquare = f.Game.GameBoard.Square(empty.X, empty.Y)
        g.SelectedSquare = empty
        ' Adding (v Mod 9) + 1 to Keys.D0 gives a digit other than the solution v: 9 wraps to 1,
        ' and any other digit goes up by one.
        Press(g, Keys.D0 + (square.CorrectValue Mod 9) + 1)
        g.BadValueColor = Color.Lime
        ' With ShowIncorrect on, the wrong value is drawn in BadValueColor; with it off, nothing
        ' on the grid is Lime.
        g.ShowIncorrect = True
        Assert.True(Pixels(g, Color.Lime) > 0)
        g.ShowIncorrect = False
        Assert.Equal(0, Pixels(g, Color.Lime))
    End Sub

    <Fact>
    Public Sub ContextMenuMarksPencilsAndClears()
        Generate(f, Sub() f.mnuNewGame.PerformClick())
        Dim empty As Point = FirstSquare(f.Game, False)
        Dim square As SudokuSquare = f.Game.GameBoard.Square(empty.X, empty.Y)
        g.SelectedSquare = FirstSquare(f.Game, True)
        ' OnPopup is protected, so it is invoked through reflection to prepare the menu as a
        ' right-click would. On a given, Mark As is disabled while Cross Hatch stays enabled.
        g.mnuContext.GetType().GetMethod("OnPopup", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g.mnuContext, {EventArgs.Empty})
        Assert.False(g.mnuMarkAs.Enabled)
        Assert.True(g.mnuCrossHatch.Enabled)

        g.SelectedSquare = empty
        g.mnuMark5.PerformClick()
        Assert.Equal(5, square.Value)
        ' A pencil item clears the value set by mnuMark5 and adds its mark, and each further
        ' pencil item adds another mark after it.
        g.mnuPencil3.PerformClick()
        Assert.Equal(0, square.Value)
        Assert.Equal({3}, square.Possibilities.Cast(Of Integer))
        g.mnuPencil7.PerformClick()
        Assert.Equal({3, 7}, square.Possibilities.Cast(Of Integer))
        g.mnuClearCell.PerformClick()
        Assert.Empty(square.Possibilities)
    End Sub

    <Fact>
    Public Sub OnlyAFinishedNumberedGameIsWon()
        Generate(f, Sub() f.mnuNewGame.PerformClick())
        Dim empty As Point = FirstSquare(f.Game, False)
        f.Game.GameBoard.Square(empty.X, empty.Y).Value = 0
        For i As Integer = 0 To 80
            Dim s As SudokuSquare = f.Game.GameBoard.Square(i Mod 9, i \ 9)
            ' Every square but the chosen empty one gets its solution; i maps to (i Mod 9, i \ 9),
            ' so the square is skipped by comparing i with empty.Y * 9 + empty.X.
            If i <> empty.Y * 9 + empty.X Then s.Value = s.CorrectValue
        Next
        g.SelectedSquare = empty
        Press(g, Keys.D0 + f.Game.GameBoard.Square(empty.X, empty.Y).CorrectValue)
        Assert.Equal(GameStatus.Won, g.Status)
        Assert.EndsWith("(Game Over)", f.sbpStatus.Text)

        f.mnuBlankBoard.PerformClick()
        For i As Integer = 0 To 80
            ' Gives the blank board a one-cell solution by hand. Filling (0, 0) ends the game, but
            ' the status stays Playing because a custom board is never counted as won.
            f.Game.GameBoard.Square(i Mod 9, i \ 9).CorrectValue = 0
        Next
        f.Game.GameBoard.Square(0, 0).CorrectValue = 1
        g.SelectedSquare = New Point(0, 0)
        Press(g, Keys.D1)
        Assert.True(f.Game.GameOver)
        Assert.Equal(GameStatus.Playing, g.Status)
    End Sub
End Class
