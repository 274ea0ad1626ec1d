Partial Class SudokuGamegrid
    Inherits System.Windows.Forms.UserControl

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuContext As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuMarkAs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearCell As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMark1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMark2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMark3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMark4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMark5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMark6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMark7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMark8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMark9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPencilAs As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPencil1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPencil2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPencil3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPencil4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPencil5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPencil6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPencil7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPencil8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPencil9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCrossHatch As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemoveCrossHatch As System.Windows.Forms.MenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mnuContext = New System.Windows.Forms.ContextMenu
        Me.mnuMarkAs = New System.Windows.Forms.MenuItem
        Me.mnuMark1 = New System.Windows.Forms.MenuItem
        Me.mnuMark2 = New System.Windows.Forms.MenuItem
        Me.mnuMark3 = New System.Windows.Forms.MenuItem
        Me.mnuMark4 = New System.Windows.Forms.MenuItem
        Me.mnuMark5 = New System.Windows.Forms.MenuItem
        Me.mnuMark6 = New System.Windows.Forms.MenuItem
        Me.mnuMark7 = New System.Windows.Forms.MenuItem
        Me.mnuMark8 = New System.Windows.Forms.MenuItem
        Me.mnuMark9 = New System.Windows.Forms.MenuItem
        Me.mnuPencilAs = New System.Windows.Forms.MenuItem
        Me.mnuPencil1 = New System.Windows.Forms.MenuItem
        Me.mnuPencil2 = New System.Windows.Forms.MenuItem
        Me.mnuPencil3 = New System.Windows.Forms.MenuItem
        Me.mnuPencil4 = New System.Windows.Forms.MenuItem
        Me.mnuPencil5 = New System.Windows.Forms.MenuItem
        Me.mnuPencil6 = New System.Windows.Forms.MenuItem
        Me.mnuPencil7 = New System.Windows.Forms.MenuItem
        Me.mnuPencil8 = New System.Windows.Forms.MenuItem
        Me.mnuPencil9 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuClearCell = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuCrossHatch = New System.Windows.Forms.MenuItem
        Me.mnuRemoveCrossHatch = New System.Windows.Forms.MenuItem
        Me.mnuContext.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMarkAs, Me.mnuPencilAs, Me.MenuItem1, Me.mnuCrossHatch, Me.mnuRemoveCrossHatch, Me.MenuItem2, Me.mnuClearCell})
        '
        'mnuMarkAs
        '
        Me.mnuMarkAs.Index = 0
        Me.mnuMarkAs.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMark1, Me.mnuMark2, Me.mnuMark3, Me.mnuMark4, Me.mnuMark5, Me.mnuMark6, Me.mnuMark7, Me.mnuMark8, Me.mnuMark9})
        Me.mnuMarkAs.Text = "&Mark As"
        '
        'mnuMark1
        '
        Me.mnuMark1.Index = 0
        Me.mnuMark1.MergeOrder = 1
        Me.mnuMark1.Text = "&1"
        '
        'mnuMark2
        '
        Me.mnuMark2.Index = 1
        Me.mnuMark2.MergeOrder = 2
        Me.mnuMark2.Text = "&2"
        '
        'mnuMark3
        '
        Me.mnuMark3.Index = 2
        Me.mnuMark3.MergeOrder = 3
        Me.mnuMark3.Text = "&3"
        '
        'mnuMark4
        '
        Me.mnuMark4.Index = 3
        Me.mnuMark4.MergeOrder = 4
        Me.mnuMark4.Text = "&4"
        '
        'mnuMark5
        '
        Me.mnuMark5.Index = 4
        Me.mnuMark5.MergeOrder = 5
        Me.mnuMark5.Text = "&5"
        '
        'mnuMark6
        '
        Me.mnuMark6.Index = 5
        Me.mnuMark6.MergeOrder = 6
        Me.mnuMark6.Text = "&6"
        '
        'mnuMark7
        '
        Me.mnuMark7.Index = 6
        Me.mnuMark7.MergeOrder = 7
        Me.mnuMark7.Text = "&7"
        '
        'mnuMark8
        '
        Me.mnuMark8.Index = 7
        Me.mnuMark8.MergeOrder = 8
        Me.mnuMark8.Text = "&8"
        '
        'mnuMark9
        '
        Me.mnuMark9.Index = 8
        Me.mnuMark9.MergeOrder = 9
        Me.mnuMark9.Text = "&9"
        '
        'mnuPencilAs
        '
        Me.mnuPencilAs.Index = 1
        Me.mnuPencilAs.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPencil1, Me.mnuPencil2, Me.mnuPencil3, Me.mnuPencil4, Me.mnuPencil5, Me.mnuPencil6, Me.mnuPencil7, Me.mnuPencil8, Me.mnuPencil9})
        Me.mnuPencilAs.Text = "&Pencil As"
        '
        'mnuPencil1
        '
        Me.mnuPencil1.Index = 0
        Me.mnuPencil1.MergeOrder = 1
        Me.mnuPencil1.Text = "&1"
        '
        'mnuPencil2
        '
        Me.mnuPencil2.Index = 1
        Me.mnuPencil2.MergeOrder = 2
        Me.mnuPencil2.Text = "&2"
        '
        'mnuPencil3
        '
        Me.mnuPencil3.Index = 2
        Me.mnuPencil3.MergeOrder = 3
        Me.mnuPencil3.Text = "&3"
        '
        'mnuPencil4
        '
        Me.mnuPencil4.Index = 3
        Me.mnuPencil4.MergeOrder = 4
        Me.mnuPencil4.Text = "&4"
        '
        'mnuPencil5
        '
        Me.mnuPencil5.Index = 4
        Me.mnuPencil5.MergeOrder = 5
        Me.mnuPencil5.Text = "&5"
        '
        'mnuPencil6
        '
        Me.mnuPencil6.Index = 5
        Me.mnuPencil6.MergeOrder = 6
        Me.mnuPencil6.Text = "&6"
        '
        'mnuPencil7
        '
        Me.mnuPencil7.Index = 6
        Me.mnuPencil7.MergeOrder = 7
        Me.mnuPencil7.Text = "&7"
        '
        'mnuPencil8
        '
        Me.mnuPencil8.Index = 7
        Me.mnuPencil8.MergeOrder = 8
        Me.mnuPencil8.Text = "&8"
        '
        'mnuPencil9
        '
        Me.mnuPencil9.Index = 8
        Me.mnuPencil9.MergeOrder = 9
        Me.mnuPencil9.Text = "&9"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'mnuClearCell
        '
        Me.mnuClearCell.Index = 6
        Me.mnuClearCell.Text = "&Clear Cell"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 5
        Me.MenuItem2.Text = "-"
        '
        'mnuCrossHatch
        '
        Me.mnuCrossHatch.Index = 3
        Me.mnuCrossHatch.Text = "Cross &Hatch"
        '
        'mnuRemoveCrossHatch
        '
        Me.mnuRemoveCrossHatch.Index = 4
        Me.mnuRemoveCrossHatch.Text = "&Remove Cross Hatch"
        '
        'SudokuGamegrid
        '
        Me.ContextMenu = Me.mnuContext
        Me.Name = "SudokuGamegrid"
        Me.Size = New System.Drawing.Size(520, 320)

    End Sub

End Class
