Partial Class frmAbout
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

    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents tmrFadeIn As System.Windows.Forms.Timer
    Friend WithEvents llSite As System.Windows.Forms.LinkLabel
    Friend WithEvents llEmail As System.Windows.Forms.LinkLabel
    Friend WithEvents pbCloseSplash As PictureBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAbout))
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.llSite = New System.Windows.Forms.LinkLabel()
        Me.llEmail = New System.Windows.Forms.LinkLabel()
        Me.tmrFadeIn = New System.Windows.Forms.Timer(Me.components)
        Me.pbCloseSplash = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Location = New System.Drawing.Point(116, 184)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(88, 16)
        Me.lblVersion.TabIndex = 2
        Me.lblVersion.Text = "Version 1.0.0"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(120, 223)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'llSite
        '
        Me.llSite.BackColor = System.Drawing.Color.Transparent
        Me.llSite.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.llSite.Location = New System.Drawing.Point(184, 200)
        Me.llSite.Name = "llSite"
        Me.llSite.Size = New System.Drawing.Size(128, 23)
        Me.llSite.TabIndex = 3
        Me.llSite.TabStop = True
        Me.llSite.Text = "http://www.ralbero.net"
        Me.llSite.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'llEmail
        '
        Me.llEmail.BackColor = System.Drawing.Color.Transparent
        Me.llEmail.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.llEmail.Location = New System.Drawing.Point(8, 200)
        Me.llEmail.Name = "llEmail"
        Me.llEmail.Size = New System.Drawing.Size(120, 23)
        Me.llEmail.TabIndex = 1
        Me.llEmail.TabStop = True
        Me.llEmail.Text = "cylenor@ralbero.net"
        Me.llEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrFadeIn
        '
        Me.tmrFadeIn.Enabled = True
        '
        'pbCloseSplash
        '
        Me.pbCloseSplash.Image = CType(resources.GetObject("pbCloseSplash.Image"), System.Drawing.Image)
        Me.pbCloseSplash.Location = New System.Drawing.Point(294, 6)
        Me.pbCloseSplash.Name = "pbCloseSplash"
        Me.pbCloseSplash.Size = New System.Drawing.Size(21, 21)
        Me.pbCloseSplash.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbCloseSplash.TabIndex = 7
        Me.pbCloseSplash.TabStop = False
        '
        'frmAbout
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(320, 250)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbCloseSplash)
        Me.Controls.Add(Me.llEmail)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.llSite)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.Opacity = 0
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About Chisai Sudoku"
        Me.ResumeLayout(False)

    End Sub

End Class
