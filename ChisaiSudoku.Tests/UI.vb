Imports System.Reflection

''' <summary>
''' Drives the windows as a player would: waits while pumping messages, and answers the modal
''' dialogs and message boxes that a step opens, so that no test hangs on one.
''' </summary>
Module UI
    ''' <summary>
    ''' Errors raised in event handlers, which would otherwise open Windows Forms' error dialog and
    ''' wait there; the next step that a test takes fails with the first of them.
    ''' </summary>
    Private Errors As New List(Of Exception)

    Sub New()
        AddHandler Application.ThreadException, Sub(sender, e) Errors.Add(e.Exception)
    End Sub

    Private Sub ThrowErrors()
        If Errors.Count = 0 Then Return
        Dim first As Exception = Errors(0)
        Errors.Clear()
        Throw New Exception("An event handler failed.", first)
    End Sub

    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 30)
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > limit Then Throw New TimeoutException("Waited " & seconds & " s in vain.")
            Application.DoEvents()
            ThrowErrors()
            Threading.Thread.Sleep(20)
        Loop
        Application.DoEvents()
        ThrowErrors()
    End Sub

    ''' <summary>
    ''' Runs the step; each modal form it opens, message boxes included, is handed to the answers
    ''' in turn. Returns the text of each, the message for a message box.
    ''' </summary>
    Public Function Answering(ByVal [step] As Action, ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim seen As New List(Of String)
        Dim handled As New List(Of Form)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal AndAlso f.Visible AndAlso Not handled.Contains(f) AndAlso handled.Count < answers.Length Then
                                       handled.Add(f)
                                       seen.Add(MessageOf(f))
                                       answers(handled.Count - 1)(f)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            [step]()
        Finally
            t.Stop()
        End Try
        ThrowErrors()
        Return seen
    End Function

    Public Function MessageOf(ByVal f As Form) As String
        Dim field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(field Is Nothing, f.Text, CStr(field.GetValue(f)))
    End Function

    ''' <summary>Answers a message box or dialog with this result.</summary>
    Public Function Reply(ByVal result As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = result
    End Function

    ''' <summary>Accepts a file dialog on the file name it was given.</summary>
    Public Sub AcceptFile(ByVal d As Form)
        d.AcceptButton.PerformClick()
    End Sub

    Public Function NewMain() As frmMain
        Settings.SetValue("UpdateCheck", Now)
        Dim f As New frmMain
        f.Show()
        Application.DoEvents()
        ThrowErrors()
        Return f
    End Function

    Public Sub Generate(ByVal f As frmMain, ByVal start As Action)
        f.SudokuGamegrid1.Status = GameStatus.Generating
        start()
        WaitFor(Function() f.SudokuGamegrid1.Status = GameStatus.Playing)
    End Sub
End Module

Module Grid
    ''' <summary>A key pressed on the grid, as Windows Forms hands it to the control.</summary>
    Public Sub Press(ByVal g As SudokuGamegrid, ByVal key As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New KeyEventArgs(key)})
    End Sub

    Public Sub Click(ByVal g As SudokuGamegrid, ByVal x As Integer, ByVal y As Integer)
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    ''' <summary>The grid as painted, and how many of its pixels have this colour.</summary>
    Public Function Pixels(ByVal g As SudokuGamegrid, ByVal c As Color) As Integer
        Dim shot As New Bitmap(g.Width, g.Height)
        g.DrawToBitmap(shot, New Rectangle(Point.Empty, shot.Size))
        Dim count As Integer
        For x As Integer = 0 To shot.Width - 1
            For y As Integer = 0 To shot.Height - 1
                If shot.GetPixel(x, y).ToArgb = c.ToArgb Then count += 1
            Next
        Next
        Return count
    End Function

    ''' <summary>The first square that is empty (and so not a given), or locked.</summary>
    Public Function FirstSquare(ByVal game As SudokuGame, ByVal locked As Boolean) As Point
        For i As Integer = 0 To 80
            If game.GameBoard.Square(i Mod 9, i \ 9).Locked = locked Then Return New Point(i Mod 9, i \ 9)
        Next
        Throw New InvalidOperationException("No such square.")
    End Function
End Module

''' <summary>A test on a main window of its own, shown at the start and disposed at the end.</summary>
Public MustInherit Class MainFormTest
    Implements IDisposable

    Protected f As frmMain = NewMain()

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
    End Sub
End Class
