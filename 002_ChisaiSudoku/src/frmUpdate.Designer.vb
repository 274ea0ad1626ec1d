Partial Class frmUpdate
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
    Friend WithEvents tmrIconRotate As System.Windows.Forms.Timer
    Friend WithEvents ilSearchRotation As System.Windows.Forms.ImageList
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tmrStartCheck As System.Windows.Forms.Timer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmUpdate))
        Me.tmrIconRotate = New System.Windows.Forms.Timer(Me.components)
        Me.ilSearchRotation = New System.Windows.Forms.ImageList(Me.components)
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.tmrStartCheck = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'tmrIconRotate
        '
        Me.tmrIconRotate.Enabled = True
        Me.tmrIconRotate.Interval = 300
        '
        'ilSearchRotation
        '
        Me.ilSearchRotation.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilSearchRotation.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilSearchRotation.ImageStream = CType(resources.GetObject("ilSearchRotation.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilSearchRotation.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(4, 16)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(400, 23)
        Me.lblStatus.TabIndex = 0
        Me.lblStatus.Text = "Checking for updates..."
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Location = New System.Drawing.Point(132, 48)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(144, 23)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "Download the Update"
        Me.btnOK.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(320, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Close"
        '
        'tmrStartCheck
        '
        Me.tmrStartCheck.Interval = 500
        '
        'frmUpdate
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(408, 80)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblStatus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Chisai Sudoku: Checking for Updates"
        Me.ResumeLayout(False)

    End Sub

End Class
