''' <summary>
''' Walks the tutorial window from its first step to its last. It follows the links in each step's
''' text as a click would, then checks the next step's title and what the link did to the main form.
''' Follow finds the link whose LinkData names an action and raises the protected OnLinkClicked
''' through reflection, then lets the message queue run. The tutorial form itself is read from
''' frmMain's private _tutorial field, so the same window can be checked after it is exited and
''' closed.
''' </summary>
<Collection("Windows")>
Public Class TutorialTests
    Private Shared Sub Follow(ByVal t As frmTutorial, ByVal action As String)
        For Each l As LinkLabel In t.pnlObjects.Controls.OfType(Of LinkLabel)()
            For Each link As LinkLabel.Link In l.Links
                If CStr(link.LinkData) = action Then
                    GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(l, {New LinkLabelLinkClickedEventArgs(link)})
                    Application.DoEvents()
                    Return
                End If
            Next
        Next
        ' No link on the current step runs this action, so the error names both the action and the
        ' step.
        Throw New Exception("No link runs " & action & " on step " & t.lblTitle.Text)
    End Sub

    <Fact>
    Public Sub TutorialWalksToTheLastStepAndExitGivesTheButtonsBack()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", "true")
        Dim f As frmMain = NewMain()
        f.mnuStartTutorial.PerformClick()
        Dim t As frmTutorial = CType(GetType(frmMain).GetField("_tutorial", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), frmTutorial)
        Assert.True(t.Visible)
        ' While the tutorial runs, the main form cannot be maximized. Exiting the tutorial gives
        ' MaximizeBox back and leaves TopMost off.
        Assert.False(f.MaximizeBox)
        Assert.Equal("Welcome to Chisai Sudoku", t.lblTitle.Text)
        t.btnNext.PerformClick()
        t.btnNext.PerformClick()

        Assert.Equal("Starting a Game", t.lblTitle.Text)
        ' Next stays hidden on this step until the game started by its link is ready.
        Assert.False(t.btnNext.Visible)
        Follow(t, "StartGame")
        WaitFor(Function() t.btnNext.Visible)
        Assert.Equal(1, f.Game.GameNumber)
        t.btnNext.PerformClick()

        Assert.Equal("Entering Values", t.lblTitle.Text)
        Follow(t, "MarkFirstCell")
        Assert.Equal("Entering Values", t.lblTitle.Text)
        f.SudokuGamegrid1.SelectedSquare = FirstSquare(f.Game, False)
        ' Typing 5 into the first empty square moves the tutorial on to the next step by itself.
        Press(f.SudokuGamegrid1, Keys.D5)

        Assert.Equal("Wrong Values", t.lblTitle.Text)
        Follow(t, "MarkSecondCell")
        Assert.Equal(2, f.Game.GameBoard.Square(0, 2).Value)
        t.btnNext.PerformClick()

        Assert.Equal("Cross Hatching", t.lblTitle.Text)
        ' Following the cross-hatch link sets the number to 8 and moves on; marking the next cell
        ' turns it off again.
        Follow(t, "CrossHatch8")
        Assert.Equal(8, f.SudokuGamegrid1.CrossHatchNumber)
        Assert.Equal("Using Cross Hatching", t.lblTitle.Text)
        Follow(t, "MarkThirdCell")
        Assert.Equal(0, f.SudokuGamegrid1.CrossHatchNumber)
        t.btnNext.PerformClick()

        Assert.Equal("Pencil Marks", t.lblTitle.Text)
        Follow(t, "PencilValues")
        ' The pencil link puts marks 5, 8 and 9 on square (5, 1), in that order.
        Assert.Equal({5, 8, 9}, f.Game.GameBoard.Square(5, 1).Possibilities.Cast(Of Integer))
        t.btnNext.PerformClick()

        Assert.Equal("Hints", t.lblTitle.Text)
        Follow(t, "DoHint")
        Assert.Equal("Solving", t.lblTitle.Text)
        Follow(t, "MarkFourthCell")
        t.btnNext.PerformClick()
        Assert.Equal("Getting Help", t.lblTitle.Text)
        Follow(t, "ShowHelp")
        t.btnNext.PerformClick()

        Assert.Equal("Finished", t.lblTitle.Text)
        ' On the last step only the exit button leads on.
        Assert.False(t.btnNext.Visible)
        t.btnExitTutorial.PerformClick()
        Assert.False(t.Visible)
        Assert.True(f.MaximizeBox)
        Assert.False(f.TopMost)
        ' Closed instead of exited, the tutorial starts again in a new window.
        t.Close()
        f.mnuStartTutorial.PerformClick()
        Assert.Equal("Welcome to Chisai Sudoku", CType(GetType(frmMain).GetField("_tutorial", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), frmTutorial).lblTitle.Text)
        f.Dispose()
    End Sub
End Class
