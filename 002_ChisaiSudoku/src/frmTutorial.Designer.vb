Partial Class frmTutorial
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents pbCloseSplash As System.Windows.Forms.PictureBox
    Friend WithEvents ttInfo As System.Windows.Forms.ToolTip
    Friend WithEvents btnExitTutorial As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pnlObjects As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTutorial))
        Me.pbCloseSplash = New System.Windows.Forms.PictureBox()
        Me.ttInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnExitTutorial = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pnlObjects = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'pbCloseSplash
        '
        Me.pbCloseSplash.Image = CType(resources.GetObject("pbCloseSplash.Image"), System.Drawing.Image)
        Me.pbCloseSplash.Location = New System.Drawing.Point(311, 4)
        Me.pbCloseSplash.Name = "pbCloseSplash"
        Me.pbCloseSplash.Size = New System.Drawing.Size(21, 21)
        Me.pbCloseSplash.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbCloseSplash.TabIndex = 3
        Me.pbCloseSplash.TabStop = False
        Me.ttInfo.SetToolTip(Me.pbCloseSplash, "Exit the Tutorial")
        '
        'btnExitTutorial
        '
        Me.btnExitTutorial.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnExitTutorial.Location = New System.Drawing.Point(131, 373)
        Me.btnExitTutorial.Name = "btnExitTutorial"
        Me.btnExitTutorial.TabIndex = 4
        Me.btnExitTutorial.Text = "E&xit Tutorial"
        '
        'btnNext
        '
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Location = New System.Drawing.Point(256, 373)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.TabIndex = 5
        Me.btnNext.Text = "&Next"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(0, 65)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(336, 24)
        Me.lblTitle.TabIndex = 7
        Me.lblTitle.Text = "Title"
        '
        'pnlObjects
        '
        Me.pnlObjects.BackColor = System.Drawing.Color.Transparent
        Me.pnlObjects.Location = New System.Drawing.Point(0, 87)
        Me.pnlObjects.Name = "pnlObjects"
        Me.pnlObjects.Size = New System.Drawing.Size(336, 281)
        Me.pnlObjects.TabIndex = 8
        '
        'frmTutorial
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(336, 398)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlObjects)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnExitTutorial)
        Me.Controls.Add(Me.pbCloseSplash)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(338, 400)
        Me.Name = "frmTutorial"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
