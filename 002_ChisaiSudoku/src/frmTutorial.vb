' Runs a step-by-step tutorial on top of the main game form. On load it reads the steps from an
' embedded XML resource. StartTutorial resets to the first step, and LoadStep rebuilds the panel
' from the current step's text and image elements. A step can also call one of this form's private
' helper methods by name through reflection, which drives the main form's grid or game. A step
' with a ContinueTrigger hides Next until the main form reports a matching event through
' EventOccured. MainForm must be assigned before any step that touches it runs.
Imports System.Xml

Public Class frmTutorial

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private _mainform As frmMain
    ''' <summary>
    ''' Each child of the document element is one step, indexed by CurrentStep from zero.
    ''' </summary>
    Private _steps As New XmlDataDocument
    Private CurrentStep As Integer

    Private TutorialFont As New Font("Verdana", 10)

    ''' <summary>
    ''' LoadStep sets the trigger fields and EventOccured reads them. For TriggerX, TriggerY and
    ''' TriggerValue, -1 means the event may carry any value.
    ''' </summary>
    Private WaitingOnTrigger As Boolean = False
    Private Trigger As ContinueTrigger
    Private ShowNextOnTrigger As Boolean = False
    Private TriggerX, TriggerY, TriggerValue As Integer

    Private ReadOnly Property Steps() As XmlDataDocument
        Get
            Return _steps
        End Get
    End Property

    Public Property MainForm() As frmMain
        Get
            Return _mainform
        End Get
        Set(ByVal Value As frmMain)
            _mainform = Value
        End Set
    End Property

#Region "PictureBox Event Handlers"

    Private Sub pbCloseSplash_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCloseSplash.MouseEnter
        ' The close-button images are embedded resources found relative to the frmMain type, and
        ' each state change loads a new Bitmap.
        pbCloseSplash.Image = New Bitmap(GetType(frmMain), "xhilight.gif")
    End Sub

    Private Sub pbCloseSplash_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbCloseSplash.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            pbCloseSplash.Image = New Bitmap(GetType(frmMain), "xpush.gif")
        End If
    End Sub

    Private Sub pbCloseSplash_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbCloseSplash.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' While the left button is held, the image follows whether the pointer is inside the
            ' box. The bounds are strict, so pixel 0 on either axis counts as outside.
            If e.X > 0 AndAlso e.X < pbCloseSplash.Width AndAlso e.Y > 0 AndAlso e.Y < pbCloseSplash.Height Then
                pbCloseSplash.Image = New Bitmap(GetType(frmMain), "xpush.gif")
            Else
                pbCloseSplash.Image = New Bitmap(GetType(frmMain), "xnormal.gif")
            End If
        End If
    End Sub

    Private Sub pbCloseSplash_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbCloseSplash.MouseUp
        pbCloseSplash.Image = New Bitmap(GetType(frmMain), "xnormal.gif")
    End Sub

    Private Sub pbCloseSplash_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCloseSplash.MouseLeave
        pbCloseSplash.Image = New Bitmap(GetType(frmMain), "xnormal.gif")
    End Sub

    Private Sub pbCloseSplash_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCloseSplash.Click
        ' Reuses the exit button's handler so the same confirmation applies.
        btnExitTutorial_Click(Nothing, Nothing)
    End Sub

#End Region

#Region "FormEvents"

    Private Sub btnExitTutorial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExitTutorial.Click
        ' AndAlso skips the question on the last step. With 10 steps, index 9 exits at once, while
        ' index 4 asks first and returns on No.
        If CurrentStep < Steps.DocumentElement.ChildNodes.Count - 1 AndAlso MsgBox("Are you sure you want to exit the tutorial?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "Chisai Sudoku - Tutorial") = MsgBoxResult.No Then
            Return
        End If

        FinishTutorial()

    End Sub

    Private Sub frmTutorial_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Load in the XML for the steps.
        Dim thisAssembly As System.Reflection.Assembly
        thisAssembly = Me.GetType().Assembly
        Dim tutorialStepStream As System.IO.Stream
        ' The resource name must match the project's root namespace plus the file name. If the
        ' resource is not found, there is no stream to load.
        tutorialStepStream = thisAssembly.GetManifestResourceStream("ChisaiSudoku.TutorialSteps.xml")
        Steps.Load(tutorialStepStream)
        tutorialStepStream.Close()

    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click

        ' There is no upper-bound check here, because LoadStep hides Next on the last step.
        CurrentStep += 1
        LoadStep()

    End Sub

    Private Sub LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' LinkData holds the link's action attribute. It must name a private, parameterless
        ' instance method of this form, so renaming those methods breaks the tutorial XML.
        GetType(frmTutorial).InvokeMember(CType(e.Link.LinkData, String), Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, Me, Nothing)
    End Sub

#End Region

#Region "Methods"
    Public Sub StartTutorial()
        ' The steps are loaded in the Load event, so the form must be loaded before this is
        ' called.
        CurrentStep = 0

        LoadStep()
    End Sub


    Public Sub FinishTutorial()
        ' MainForm becomes a normal resizable window that is not topmost, and this form is hidden
        ' rather than closed.
        MainForm.MaximizeBox = True
        MainForm.MinimizeBox = True
        MainForm.TopMost = False
        Me.Visible = False

        MainForm.LoadDefaults()
    End Sub

    Private Sub LoadStep()
        'Empty our stuff
        pnlObjects.Visible = False
        pnlObjects.Controls.Clear()

        ' Steps are indexed by raw child node, so the root may hold only element children. A
        ' comment node would shift the indices or fail the cast.
        Dim stepElement As XmlElement = CType(Steps.DocumentElement.ChildNodes(CurrentStep), XmlElement)

        lblTitle.Text = stepElement.GetAttribute("title")

        ' GetAttribute returns an empty string for a missing attribute, so an absent
        ' ContinueTrigger means a normal Next step.
        If stepElement.GetAttribute("ContinueTrigger") <> "" Then
            btnNext.Visible = False
            WaitingOnTrigger = True

            ' Enum.Parse is case-sensitive and throws if the name is not a ContinueTrigger member.
            Trigger = CType([Enum].Parse(GetType(ContinueTrigger), stepElement.GetAttribute("ContinueTrigger")), ContinueTrigger)
            ShowNextOnTrigger = Convert.ToBoolean(IIf(stepElement.GetAttribute("ShowNextOnTrigger") = "", False, stepElement.GetAttribute("ShowNextOnTrigger")))
            ' Blank attributes become -1, which means no constraint. For example, TriggerX="3"
            ' with no TriggerY matches any event whose X is 3.
            TriggerX = Convert.ToInt32(IIf(stepElement.GetAttribute("TriggerX") = "", -1, stepElement.GetAttribute("TriggerX")))
            TriggerY = Convert.ToInt32(IIf(stepElement.GetAttribute("TriggerY") = "", -1, stepElement.GetAttribute("TriggerY")))
            TriggerValue = Convert.ToInt32(IIf(stepElement.GetAttribute("TriggerValue") = "", -1, stepElement.GetAttribute("TriggerValue")))
        Else
            WaitingOnTrigger = False
            btnNext.Visible = True
        End If

        Dim lbl As LinkLabel
        Dim ctrl As PictureBox = Nothing
        For Each element As XmlNode In stepElement.ChildNodes
            Select Case element.Name
                Case "text"
                    Dim pos As Integer = 0
                    lbl = New LinkLabel()
                    lbl.Font = TutorialFont
                    lbl.Dock = DockStyle.Top
                    pnlObjects.Controls.Add(lbl)
                    Dim g As Graphics = lbl.CreateGraphics()
                    ' The text is measured at the docked label's width, with height capped at 400,
                    ' so the label fits its wrapped text.
                    Dim s As SizeF = g.MeasureString(element.InnerText, lbl.Font, New SizeF(lbl.Width, 400))
                    lbl.Height = s.ToSize().Height
                    g.Dispose()
                    lbl.Text = element.InnerText
                    lbl.Visible = True
                    lbl.BringToFront()
                    lbl.Links.Clear()
                    ' pos is the running character offset into InnerText across the child nodes.
                    ' In "Click <link>here</link>", the text node adds 6, so the link starts at 6
                    ' with length 4.
                    For Each link As XmlNode In element.ChildNodes
                        If link.Name = "link" Then
                            lbl.Links.Add(pos, link.InnerText.Length, link.Attributes("action").Value)
                        End If
                        If Not link.InnerText Is Nothing Then
                            pos += link.InnerText.Length
                        End If
                    Next
                    ' Each label gets its own handler, and the labels are discarded by
                    ' Controls.Clear on the next step.
                    AddHandler lbl.LinkClicked, AddressOf LinkClicked

                Case "image"
                    Dim pb As Bitmap = New Bitmap(GetType(frmMain), element.Attributes("path").Value)
                    ctrl = New PictureBox()
                    ctrl.Image = pb
                    ctrl.SizeMode = PictureBoxSizeMode.CenterImage
                    ctrl.Dock = DockStyle.Top
                    ctrl.Height = pb.Height
                    pnlObjects.Controls.Add(ctrl)
                    ctrl.Visible = True
                    ctrl.BringToFront()

            End Select
        Next

        ' A step-level image attribute swaps the picture in the last image control created above
        ' and centres it horizontally on the form.
        If stepElement.GetAttribute("image") <> "" Then
            Dim pb As Bitmap = New Bitmap(GetType(frmMain), stepElement.GetAttribute("image"))
            ctrl.Image = pb
            ctrl.Left = (Me.Width \ 2) - (pb.Width \ 2)
            ctrl.Visible = True
        End If

        ' The step's action runs after its controls are built, so it sees the new panel contents.
        If stepElement.GetAttribute("action") <> "" Then
            GetType(frmTutorial).InvokeMember(stepElement.GetAttribute("action"), Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, Me, Nothing)
        End If

        ' On the last step Next is hidden, whatever trigger settings the step has.
        If CurrentStep = Steps.DocumentElement.ChildNodes.Count - 1 Then
            btnNext.Visible = False
        End If
        pnlObjects.Visible = True

    End Sub
#End Region

#Region "Subroutines"

    ''' <summary>
    ''' The methods in this region are the targets of step and link action names. They are reached
    ''' only through InvokeMember, so their names must match the XML.
    ''' </summary>
    Private Sub StartGame()
        'Helps out the tutorial.

        MainForm.SudokuGamegrid1.Status = GameStatus.Generating
        MainForm.SudokuGamegrid1.SelectedSquare = New Point(0, 0)
        MainForm.Game.NewGame(1, SudokuEngine.GameDifficulty.Easy)
    End Sub

    Private Sub MarkFirstCell()
        MainForm.SudokuGamegrid1.SelectedSquare = New Point(0, 0)
        MainForm.SudokuGamegrid1.SetSelected(1)
    End Sub

    Private Sub MarkSecondCell()
        'Helps out the tutorial.

        MainForm.SudokuGamegrid1.SelectedSquare = New Point(0, 2)
        MainForm.SudokuGamegrid1.SetSelected(2)
    End Sub

    Private Sub MarkThirdCell()
        MainForm.SudokuGamegrid1.SelectedSquare = New Point(7, 0)
        MainForm.SudokuGamegrid1.SetSelected(8)
        MainForm.SudokuGamegrid1.CrossHatchNumber = 0
    End Sub

    Private Sub CrossHatch8()
        MainForm.SudokuGamegrid1.CrossHatchNumber = 8
    End Sub

    Private Sub PencilValues()
        ' Squares (3,1), (5,1) and (5,2) each get pencil marks 5, 8 and 9. The grid is then
        ' refreshed so the marks are drawn.
        MainForm.Game.GameBoard.Square(3, 1).Possibilities.Add(5)
        MainForm.Game.GameBoard.Square(3, 1).Possibilities.Add(8)
        MainForm.Game.GameBoard.Square(3, 1).Possibilities.Add(9)

        MainForm.Game.GameBoard.Square(5, 1).Possibilities.Add(5)
        MainForm.Game.GameBoard.Square(5, 1).Possibilities.Add(8)
        MainForm.Game.GameBoard.Square(5, 1).Possibilities.Add(9)

        MainForm.Game.GameBoard.Square(5, 2).Possibilities.Add(5)
        MainForm.Game.GameBoard.Square(5, 2).Possibilities.Add(8)
        MainForm.Game.GameBoard.Square(5, 2).Possibilities.Add(9)

        MainForm.SudokuGamegrid1.Refresh()
    End Sub

    Private Sub DoHint()
        ' PerformClick runs the menu item's Click handlers as if the user had chosen it.
        MainForm.mnuHint.PerformClick()
    End Sub

    Private Sub MarkFourthCell()
        MainForm.SudokuGamegrid1.SelectedSquare = New Point(0, 6)
        MainForm.SudokuGamegrid1.SetSelected(5)
    End Sub

    Private Sub ShowHelp()
        MainForm.mnuShowHelp.PerformClick()
    End Sub

    Private Sub MailCylenor()
        System.Diagnostics.Process.Start("mailto:author@puzzle-maker.example?subject=Chisai%20Sudoku")
    End Sub

#End Region

#Region "Game Event"

    Public Sub EventOccured(ByVal e As ContinueTriggerEventArgs)
        ' Events that arrive on steps without a trigger are ignored.
        If Not WaitingOnTrigger Then Exit Sub 'We're not waiting on a trigger.

        If e.ContinueTrigger = Trigger Then
            ' Each filter applies only when the step set it, meaning it is not -1. Any mismatch
            ' leaves the tutorial waiting.
            If TriggerX <> -1 AndAlso TriggerX <> e.X Then Exit Sub
            If TriggerY <> -1 AndAlso TriggerY <> e.Y Then Exit Sub
            If TriggerValue <> -1 AndAlso TriggerValue <> e.Value Then Exit Sub

            'Safe to continue
            If ShowNextOnTrigger Then
                btnNext.Visible = True
            Else
                ' Without ShowNextOnTrigger, the tutorial advances at once through the Next
                ' handler.
                btnNext_Click(Nothing, Nothing)
            End If
        End If

    End Sub

#End Region

End Class
