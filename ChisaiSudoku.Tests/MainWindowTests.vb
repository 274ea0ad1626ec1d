<Collection("Windows")>
Public Class MainWindowTests
    <Fact>
    Public Sub StartOpensSplashAndNewGameFillsTheGrid()
        Dim f As frmMain = NewMain()
        Assert.True(f.pnlSplash.Visible)
        Generate(f, Sub() f.mnuNewGame.PerformClick())
        Assert.False(f.pnlSplash.Visible)
        Assert.StartsWith("Chisai Sudoku - Game #", f.Text)
        Assert.Equal(String.Format("{0}/81", f.Game.GameBoard.FilledCount), f.sbpCompleted.Text)
        Dim shot As New Bitmap(f.SudokuGamegrid1.Width, f.SudokuGamegrid1.Height)
        f.SudokuGamegrid1.DrawToBitmap(shot, New Rectangle(Point.Empty, shot.Size))
        f.Dispose()
    End Sub
End Class
