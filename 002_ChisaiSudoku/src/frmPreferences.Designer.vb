<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreferences
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cdColor As System.Windows.Forms.ColorDialog
    Friend WithEvents SampleGrid As ChisaiSudoku.SudokuGamegrid
    Friend WithEvents pnlDemoBoard As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPreferences))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.cdColor = New System.Windows.Forms.ColorDialog()
        Me.SampleGrid = New ChisaiSudoku.SudokuGamegrid()
        Me.pnlDemoBoard = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlBorderColor = New System.Windows.Forms.Panel()
        Me.mnuDefault = New System.Windows.Forms.ContextMenu()
        Me.mnuRestoreDefaultColor = New System.Windows.Forms.MenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pnlBackColor = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pnlCrossHatchColor = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pnlBadValueColor = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlPencilColor = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.pnlPenColor = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlHilightColor = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnlGivenColor = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnlGridColor = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ttInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlDemoBoard.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(80, 200)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.ttInfo.SetToolTip(Me.btnOK, "Save the changes you've made")
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(248, 200)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.ttInfo.SetToolTip(Me.btnCancel, "Cancel any changes you have made")
        '
        'SampleGrid
        '
        Me.SampleGrid.BackColor = System.Drawing.SystemColors.Window
        Me.SampleGrid.BadValueColor = System.Drawing.Color.Red
        Me.SampleGrid.BorderColor = System.Drawing.Color.SteelBlue
        Me.SampleGrid.BorderThickness = 3
        Me.SampleGrid.CrossHatchColor = System.Drawing.Color.Red
        Me.SampleGrid.CrossHatchNumber = 0
        Me.SampleGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.SampleGrid.DisplayOnly = True
        Me.SampleGrid.Game = Nothing
        Me.SampleGrid.GivenColor = System.Drawing.Color.Black
        Me.SampleGrid.GridColor = System.Drawing.Color.Silver
        Me.SampleGrid.HilightColor = System.Drawing.SystemColors.Info
        Me.SampleGrid.Location = New System.Drawing.Point(0, 0)
        Me.SampleGrid.Name = "SampleGrid"
        Me.SampleGrid.PencilColor = System.Drawing.Color.Gray
        Me.SampleGrid.PenColor = System.Drawing.Color.Blue
        Me.SampleGrid.PenMode = True
        Me.SampleGrid.SelectedSquare = New System.Drawing.Point(0, 0)
        Me.SampleGrid.ShowIncorrect = True
        Me.SampleGrid.Size = New System.Drawing.Size(360, 360)
        Me.SampleGrid.Status = ChisaiSudoku.GameStatus.Playing
        Me.SampleGrid.TabIndex = 2
        Me.ttInfo.SetToolTip(Me.SampleGrid, "This is an example of a region with the colors you have selected")
        '
        'pnlDemoBoard
        '
        Me.pnlDemoBoard.Controls.Add(Me.SampleGrid)
        Me.pnlDemoBoard.Location = New System.Drawing.Point(272, 36)
        Me.pnlDemoBoard.Name = "pnlDemoBoard"
        Me.pnlDemoBoard.Size = New System.Drawing.Size(120, 120)
        Me.pnlDemoBoard.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(272, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Sample Region:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlBorderColor
        '
        Me.pnlBorderColor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlBorderColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBorderColor.ContextMenu = Me.mnuDefault
        Me.pnlBorderColor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlBorderColor.Location = New System.Drawing.Point(16, 48)
        Me.pnlBorderColor.Name = "pnlBorderColor"
        Me.pnlBorderColor.Size = New System.Drawing.Size(32, 24)
        Me.pnlBorderColor.TabIndex = 5
        Me.ttInfo.SetToolTip(Me.pnlBorderColor, "The thick border around the gameboard and between the regions")
        '
        'mnuDefault
        '
        Me.mnuDefault.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRestoreDefaultColor})
        '
        'mnuRestoreDefaultColor
        '
        Me.mnuRestoreDefaultColor.Index = 0
        Me.mnuRestoreDefaultColor.Text = "Restore Default Color"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.pnlBackColor)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.pnlCrossHatchColor)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.pnlBadValueColor)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.pnlPencilColor)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.pnlPenColor)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.pnlHilightColor)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.pnlGivenColor)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.pnlGridColor)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.pnlBorderColor)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(248, 176)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Colors"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(56, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 23)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Square"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttInfo.SetToolTip(Me.Label10, "The background color of the inidividual squares")
        '
        'pnlBackColor
        '
        Me.pnlBackColor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBackColor.ContextMenu = Me.mnuDefault
        Me.pnlBackColor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlBackColor.Location = New System.Drawing.Point(16, 16)
        Me.pnlBackColor.Name = "pnlBackColor"
        Me.pnlBackColor.Size = New System.Drawing.Size(32, 24)
        Me.pnlBackColor.TabIndex = 21
        Me.ttInfo.SetToolTip(Me.pnlBackColor, "The background color of the inidividual squares")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(168, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 23)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Cross Hatch"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlCrossHatchColor
        '
        Me.pnlCrossHatchColor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlCrossHatchColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCrossHatchColor.ContextMenu = Me.mnuDefault
        Me.pnlCrossHatchColor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlCrossHatchColor.Location = New System.Drawing.Point(128, 112)
        Me.pnlCrossHatchColor.Name = "pnlCrossHatchColor"
        Me.pnlCrossHatchColor.Size = New System.Drawing.Size(32, 24)
        Me.pnlCrossHatchColor.TabIndex = 19
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(168, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 23)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Bad Value"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlBadValueColor
        '
        Me.pnlBadValueColor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlBadValueColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBadValueColor.ContextMenu = Me.mnuDefault
        Me.pnlBadValueColor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlBadValueColor.Location = New System.Drawing.Point(128, 80)
        Me.pnlBadValueColor.Name = "pnlBadValueColor"
        Me.pnlBadValueColor.Size = New System.Drawing.Size(32, 24)
        Me.pnlBadValueColor.TabIndex = 17
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(168, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 23)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Pencil"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlPencilColor
        '
        Me.pnlPencilColor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlPencilColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPencilColor.ContextMenu = Me.mnuDefault
        Me.pnlPencilColor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlPencilColor.Location = New System.Drawing.Point(128, 48)
        Me.pnlPencilColor.Name = "pnlPencilColor"
        Me.pnlPencilColor.Size = New System.Drawing.Size(32, 24)
        Me.pnlPencilColor.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(168, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 23)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Pen"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlPenColor
        '
        Me.pnlPenColor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlPenColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPenColor.ContextMenu = Me.mnuDefault
        Me.pnlPenColor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlPenColor.Location = New System.Drawing.Point(128, 16)
        Me.pnlPenColor.Name = "pnlPenColor"
        Me.pnlPenColor.Size = New System.Drawing.Size(32, 24)
        Me.pnlPenColor.TabIndex = 13
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(56, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 23)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Hilight"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlHilightColor
        '
        Me.pnlHilightColor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlHilightColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHilightColor.ContextMenu = Me.mnuDefault
        Me.pnlHilightColor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlHilightColor.Location = New System.Drawing.Point(16, 144)
        Me.pnlHilightColor.Name = "pnlHilightColor"
        Me.pnlHilightColor.Size = New System.Drawing.Size(32, 24)
        Me.pnlHilightColor.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(56, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 23)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Given"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlGivenColor
        '
        Me.pnlGivenColor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlGivenColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlGivenColor.ContextMenu = Me.mnuDefault
        Me.pnlGivenColor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlGivenColor.Location = New System.Drawing.Point(16, 112)
        Me.pnlGivenColor.Name = "pnlGivenColor"
        Me.pnlGivenColor.Size = New System.Drawing.Size(32, 24)
        Me.pnlGivenColor.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(56, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 23)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Grid"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttInfo.SetToolTip(Me.Label3, "The thin lines that divide up the regions")
        '
        'pnlGridColor
        '
        Me.pnlGridColor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlGridColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlGridColor.ContextMenu = Me.mnuDefault
        Me.pnlGridColor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlGridColor.Location = New System.Drawing.Point(16, 80)
        Me.pnlGridColor.Name = "pnlGridColor"
        Me.pnlGridColor.Size = New System.Drawing.Size(32, 24)
        Me.pnlGridColor.TabIndex = 7
        Me.ttInfo.SetToolTip(Me.pnlGridColor, "The thin lines that divide up the regions")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(56, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 23)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Border"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttInfo.SetToolTip(Me.Label2, "The thick border around the gameboard and between the regions")
        '
        'frmPreferences
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(402, 232)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pnlDemoBoard)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPreferences"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Chisai Sudoku Preferences"
        Me.pnlDemoBoard.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlGridColor As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ttInfo As System.Windows.Forms.ToolTip
    Friend WithEvents pnlCrossHatchColor As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pnlBadValueColor As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlGivenColor As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pnlBorderColor As System.Windows.Forms.Panel
    Friend WithEvents pnlPencilColor As System.Windows.Forms.Panel
    Friend WithEvents pnlPenColor As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents mnuDefault As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuRestoreDefaultColor As System.Windows.Forms.MenuItem
    Friend WithEvents pnlHilightColor As System.Windows.Forms.Panel
    Friend WithEvents pnlBackColor As System.Windows.Forms.Panel
End Class
