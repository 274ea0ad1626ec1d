Partial Class frmMain
  Inherits System.Windows.Forms.Form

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

  Friend WithEvents SudokuGamegrid1 As ChisaiSudoku.SudokuGamegrid
  Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
  Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
  Friend WithEvents mnuDifficulty As System.Windows.Forms.MenuItem
  Friend WithEvents mnuEasy As System.Windows.Forms.MenuItem
  Friend WithEvents mnuMedium As System.Windows.Forms.MenuItem
  Friend WithEvents mnuHard As System.Windows.Forms.MenuItem
  Friend WithEvents mnuNewGame As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
  Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
  Friend WithEvents mnuClearPossibilities As System.Windows.Forms.MenuItem
  Friend WithEvents mnuPasteBoard As System.Windows.Forms.MenuItem
  Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
  Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
  Friend WithEvents mnuSelectGame As System.Windows.Forms.MenuItem
  Friend WithEvents mnuPause As System.Windows.Forms.MenuItem
  Friend WithEvents sbStatus As System.Windows.Forms.StatusBar
  Friend WithEvents sbpStatus As System.Windows.Forms.StatusBarPanel
  Friend WithEvents sbpTimeTaken As System.Windows.Forms.StatusBarPanel
  Friend WithEvents tmrTimeTaken As System.Windows.Forms.Timer
  Friend WithEvents mnuShowHelp As System.Windows.Forms.MenuItem
  Friend WithEvents mnuCheckForUpdates As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
  Friend WithEvents mnuAutoValidate As System.Windows.Forms.MenuItem
  Friend WithEvents mnuShowPossibilities As System.Windows.Forms.MenuItem
  Friend WithEvents mnuPasteAsGivens As System.Windows.Forms.MenuItem
  Friend WithEvents mnuHint As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
  Friend WithEvents mnuSolveOne As System.Windows.Forms.MenuItem
  Friend WithEvents mnuSolveAll As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
  Friend WithEvents mnuPrintPreview As System.Windows.Forms.MenuItem
  Friend WithEvents mnuBlankBoard As System.Windows.Forms.MenuItem
  Friend WithEvents mnuSaveGame As System.Windows.Forms.MenuItem
  Friend WithEvents mnuPen As System.Windows.Forms.MenuItem
  Friend WithEvents mnuPencil As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
  Friend WithEvents sbpCompleted As System.Windows.Forms.StatusBarPanel
  Friend WithEvents mnuCrossHatch9 As System.Windows.Forms.MenuItem
  Friend WithEvents sbpDifficulty As System.Windows.Forms.StatusBarPanel
  Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
  Friend WithEvents pdPrint As System.Windows.Forms.PrintDialog
  Friend WithEvents mnuOpenGame As System.Windows.Forms.MenuItem
  Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
  Friend WithEvents mnuStartTutorial As System.Windows.Forms.MenuItem
  Friend WithEvents mnuCrossHatch6 As System.Windows.Forms.MenuItem
  Friend WithEvents mnuCrossHatch5 As System.Windows.Forms.MenuItem
  Friend WithEvents ppdPreview As System.Windows.Forms.PrintPreviewDialog
  Friend WithEvents mnuCrossHatch4 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
  Friend WithEvents mnuCrossHatch3 As System.Windows.Forms.MenuItem
  Friend WithEvents mnuCrossHatch2 As System.Windows.Forms.MenuItem
  Friend WithEvents mnuCrossHatchNone As System.Windows.Forms.MenuItem
  Friend WithEvents mnuCrossHatch1 As System.Windows.Forms.MenuItem
  Friend WithEvents mnuCrossHatch7 As System.Windows.Forms.MenuItem
  Friend WithEvents mnuCrossHatch As System.Windows.Forms.MenuItem
  Friend WithEvents SplashTip As System.Windows.Forms.ToolTip
  Friend WithEvents mnuPreferences As System.Windows.Forms.MenuItem
  Friend WithEvents llRunTutorial As System.Windows.Forms.LinkLabel
  Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
  Friend WithEvents llPlayAGame As System.Windows.Forms.LinkLabel
  Friend WithEvents pnlSplash As System.Windows.Forms.Panel
  Friend WithEvents sfdSaveGame As System.Windows.Forms.SaveFileDialog
  Friend WithEvents ofdOpenSavedGame As System.Windows.Forms.OpenFileDialog
  Friend WithEvents pbCloseSplash As System.Windows.Forms.PictureBox
  Friend WithEvents pdPrintBoard As System.Drawing.Printing.PrintDocument
  Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
  Friend WithEvents mnuRestartGame As System.Windows.Forms.MenuItem
  Friend WithEvents mnuHowToPlay As System.Windows.Forms.MenuItem
  Friend WithEvents mnuShowPossibilitiesLevel2 As System.Windows.Forms.MenuItem
  Friend WithEvents mnuCopyBoard As System.Windows.Forms.MenuItem
  Friend WithEvents mnuCrossHatch8 As System.Windows.Forms.MenuItem
  Friend WithEvents mnuAlwaysOnTop As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem

  <DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
    Me.SudokuGamegrid1 = New ChisaiSudoku.SudokuGamegrid
    Me.MainMenu1 = New System.Windows.Forms.MainMenu
    Me.mnuFile = New System.Windows.Forms.MenuItem
    Me.mnuNewGame = New System.Windows.Forms.MenuItem
    Me.mnuSelectGame = New System.Windows.Forms.MenuItem
    Me.mnuBlankBoard = New System.Windows.Forms.MenuItem
    Me.MenuItem8 = New System.Windows.Forms.MenuItem
    Me.mnuRestartGame = New System.Windows.Forms.MenuItem
    Me.mnuPause = New System.Windows.Forms.MenuItem
    Me.MenuItem4 = New System.Windows.Forms.MenuItem
    Me.mnuOpenGame = New System.Windows.Forms.MenuItem
    Me.mnuSaveGame = New System.Windows.Forms.MenuItem
    Me.MenuItem10 = New System.Windows.Forms.MenuItem
    Me.mnuPrint = New System.Windows.Forms.MenuItem
    Me.mnuPrintPreview = New System.Windows.Forms.MenuItem
    Me.MenuItem1 = New System.Windows.Forms.MenuItem
    Me.mnuExit = New System.Windows.Forms.MenuItem
    Me.mnuEdit = New System.Windows.Forms.MenuItem
    Me.mnuCopyBoard = New System.Windows.Forms.MenuItem
    Me.mnuPasteBoard = New System.Windows.Forms.MenuItem
    Me.mnuPasteAsGivens = New System.Windows.Forms.MenuItem
    Me.mnuDifficulty = New System.Windows.Forms.MenuItem
    Me.mnuPen = New System.Windows.Forms.MenuItem
    Me.mnuPencil = New System.Windows.Forms.MenuItem
    Me.MenuItem6 = New System.Windows.Forms.MenuItem
    Me.mnuEasy = New System.Windows.Forms.MenuItem
    Me.mnuMedium = New System.Windows.Forms.MenuItem
    Me.mnuHard = New System.Windows.Forms.MenuItem
    Me.MenuItem2 = New System.Windows.Forms.MenuItem
    Me.mnuAutoValidate = New System.Windows.Forms.MenuItem
    Me.MenuItem7 = New System.Windows.Forms.MenuItem
    Me.mnuAlwaysOnTop = New System.Windows.Forms.MenuItem
    Me.mnuPreferences = New System.Windows.Forms.MenuItem
    Me.mnuHelp = New System.Windows.Forms.MenuItem
    Me.mnuShowHelp = New System.Windows.Forms.MenuItem
    Me.mnuHowToPlay = New System.Windows.Forms.MenuItem
    Me.mnuStartTutorial = New System.Windows.Forms.MenuItem
    Me.MenuItem11 = New System.Windows.Forms.MenuItem
    Me.mnuHint = New System.Windows.Forms.MenuItem
    Me.mnuCrossHatch = New System.Windows.Forms.MenuItem
    Me.mnuCrossHatchNone = New System.Windows.Forms.MenuItem
    Me.mnuCrossHatch1 = New System.Windows.Forms.MenuItem
    Me.mnuCrossHatch2 = New System.Windows.Forms.MenuItem
    Me.mnuCrossHatch3 = New System.Windows.Forms.MenuItem
    Me.mnuCrossHatch4 = New System.Windows.Forms.MenuItem
    Me.mnuCrossHatch5 = New System.Windows.Forms.MenuItem
    Me.mnuCrossHatch6 = New System.Windows.Forms.MenuItem
    Me.mnuCrossHatch7 = New System.Windows.Forms.MenuItem
    Me.mnuCrossHatch8 = New System.Windows.Forms.MenuItem
    Me.mnuCrossHatch9 = New System.Windows.Forms.MenuItem
    Me.MenuItem9 = New System.Windows.Forms.MenuItem
    Me.mnuSolveOne = New System.Windows.Forms.MenuItem
    Me.mnuSolveAll = New System.Windows.Forms.MenuItem
    Me.MenuItem3 = New System.Windows.Forms.MenuItem
    Me.mnuShowPossibilities = New System.Windows.Forms.MenuItem
    Me.mnuShowPossibilitiesLevel2 = New System.Windows.Forms.MenuItem
    Me.mnuClearPossibilities = New System.Windows.Forms.MenuItem
    Me.MenuItem5 = New System.Windows.Forms.MenuItem
    Me.mnuAbout = New System.Windows.Forms.MenuItem
    Me.sbStatus = New System.Windows.Forms.StatusBar
    Me.sbpStatus = New System.Windows.Forms.StatusBarPanel
    Me.sbpDifficulty = New System.Windows.Forms.StatusBarPanel
    Me.sbpCompleted = New System.Windows.Forms.StatusBarPanel
    Me.sbpTimeTaken = New System.Windows.Forms.StatusBarPanel
    Me.tmrTimeTaken = New System.Windows.Forms.Timer(Me.components)
    Me.ofdOpenSavedGame = New System.Windows.Forms.OpenFileDialog
    Me.sfdSaveGame = New System.Windows.Forms.SaveFileDialog
    Me.pnlSplash = New System.Windows.Forms.Panel
    Me.pbCloseSplash = New System.Windows.Forms.PictureBox
    Me.llRunTutorial = New System.Windows.Forms.LinkLabel
    Me.llPlayAGame = New System.Windows.Forms.LinkLabel
    Me.SplashTip = New System.Windows.Forms.ToolTip(Me.components)
    Me.pdPrint = New System.Windows.Forms.PrintDialog
    Me.pdPrintBoard = New System.Drawing.Printing.PrintDocument
    Me.ppdPreview = New System.Windows.Forms.PrintPreviewDialog
    Me.mnuCheckForUpdates = New System.Windows.Forms.MenuItem
    CType(Me.sbpStatus, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.sbpDifficulty, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.sbpCompleted, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.sbpTimeTaken, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.pnlSplash.SuspendLayout()
    Me.SuspendLayout()
    '
    'SudokuGamegrid1
    '
    Me.SudokuGamegrid1.BackColor = System.Drawing.Color.White
    Me.SudokuGamegrid1.BadValueColor = System.Drawing.Color.Red
    Me.SudokuGamegrid1.BorderColor = System.Drawing.Color.SteelBlue
    Me.SudokuGamegrid1.BorderThickness = 3
    Me.SudokuGamegrid1.CrossHatchColor = System.Drawing.Color.Red
    Me.SudokuGamegrid1.CrossHatchNumber = 0
    Me.SudokuGamegrid1.Cursor = System.Windows.Forms.Cursors.Default
    Me.SudokuGamegrid1.DisplayOnly = False
    Me.SudokuGamegrid1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.SudokuGamegrid1.Game = Nothing
    Me.SudokuGamegrid1.GivenColor = System.Drawing.Color.Black
    Me.SudokuGamegrid1.GridColor = System.Drawing.Color.Silver
    Me.SudokuGamegrid1.HilightColor = System.Drawing.SystemColors.Info
    Me.SudokuGamegrid1.Location = New System.Drawing.Point(0, 0)
    Me.SudokuGamegrid1.Name = "SudokuGamegrid1"
    Me.SudokuGamegrid1.PencilColor = System.Drawing.Color.Gray
    Me.SudokuGamegrid1.PenColor = System.Drawing.Color.Blue
    Me.SudokuGamegrid1.PenMode = True
    Me.SudokuGamegrid1.SelectedSquare = New System.Drawing.Point(0, 0)
    Me.SudokuGamegrid1.ShowIncorrect = False
    Me.SudokuGamegrid1.Size = New System.Drawing.Size(330, 344)
    Me.SudokuGamegrid1.Status = GameStatus.Playing
    Me.SudokuGamegrid1.TabIndex = 0
    '
    'MainMenu1
    '
    Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuEdit, Me.mnuDifficulty, Me.mnuHelp})
    '
    'mnuFile
    '
    Me.mnuFile.Index = 0
    Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNewGame, Me.mnuSelectGame, Me.mnuBlankBoard, Me.MenuItem8, Me.mnuRestartGame, Me.mnuPause, Me.MenuItem4, Me.mnuOpenGame, Me.mnuSaveGame, Me.MenuItem10, Me.mnuPrint, Me.mnuPrintPreview, Me.MenuItem1, Me.mnuExit})
    Me.mnuFile.Text = "&File"
    '
    'mnuNewGame
    '
    Me.mnuNewGame.Index = 0
    Me.mnuNewGame.Shortcut = System.Windows.Forms.Shortcut.F2
    Me.mnuNewGame.Text = "&New Game"
    '
    'mnuSelectGame
    '
    Me.mnuSelectGame.Index = 1
    Me.mnuSelectGame.Shortcut = System.Windows.Forms.Shortcut.F3
    Me.mnuSelectGame.Text = "S&elect Game..."
    '
    'mnuBlankBoard
    '
    Me.mnuBlankBoard.Index = 2
    Me.mnuBlankBoard.Text = "&Blank Board"
    '
    'MenuItem8
    '
    Me.MenuItem8.Index = 3
    Me.MenuItem8.Text = "-"
    '
    'mnuRestartGame
    '
    Me.mnuRestartGame.Index = 4
    Me.mnuRestartGame.Text = "&Restart Game"
    '
    'mnuPause
    '
    Me.mnuPause.Index = 5
    Me.mnuPause.Shortcut = System.Windows.Forms.Shortcut.F9
    Me.mnuPause.Text = "&Paused"
    '
    'MenuItem4
    '
    Me.MenuItem4.Index = 6
    Me.MenuItem4.Text = "-"
    '
    'mnuOpenGame
    '
    Me.mnuOpenGame.Index = 7
    Me.mnuOpenGame.Shortcut = System.Windows.Forms.Shortcut.CtrlO
    Me.mnuOpenGame.Text = "&Open Saved Game..."
    '
    'mnuSaveGame
    '
    Me.mnuSaveGame.Index = 8
    Me.mnuSaveGame.Shortcut = System.Windows.Forms.Shortcut.CtrlS
    Me.mnuSaveGame.Text = "&Save Game..."
    '
    'MenuItem10
    '
    Me.MenuItem10.Index = 9
    Me.MenuItem10.Text = "-"
    '
    'mnuPrint
    '
    Me.mnuPrint.Index = 10
    Me.mnuPrint.Shortcut = System.Windows.Forms.Shortcut.CtrlP
    Me.mnuPrint.Text = "&Print..."
    '
    'mnuPrintPreview
    '
    Me.mnuPrintPreview.Index = 11
    Me.mnuPrintPreview.Text = "Print Pre&view..."
    '
    'MenuItem1
    '
    Me.MenuItem1.Index = 12
    Me.MenuItem1.Text = "-"
    '
    'mnuExit
    '
    Me.mnuExit.Index = 13
    Me.mnuExit.Text = "E&xit"
    '
    'mnuEdit
    '
    Me.mnuEdit.Index = 1
    Me.mnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCopyBoard, Me.mnuPasteBoard, Me.mnuPasteAsGivens})
    Me.mnuEdit.Text = "&Edit"
    '
    'mnuCopyBoard
    '
    Me.mnuCopyBoard.Index = 0
    Me.mnuCopyBoard.Shortcut = System.Windows.Forms.Shortcut.CtrlC
    Me.mnuCopyBoard.Text = "&Copy Board"
    '
    'mnuPasteBoard
    '
    Me.mnuPasteBoard.Index = 1
    Me.mnuPasteBoard.Shortcut = System.Windows.Forms.Shortcut.CtrlV
    Me.mnuPasteBoard.Text = "&Paste Board"
    '
    'mnuPasteAsGivens
    '
    Me.mnuPasteAsGivens.Index = 2
    Me.mnuPasteAsGivens.Text = "Paste as &Givens"
    '
    'mnuDifficulty
    '
    Me.mnuDifficulty.Index = 2
    Me.mnuDifficulty.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPen, Me.mnuPencil, Me.MenuItem6, Me.mnuEasy, Me.mnuMedium, Me.mnuHard, Me.MenuItem2, Me.mnuAutoValidate, Me.MenuItem7, Me.mnuAlwaysOnTop, Me.mnuPreferences})
    Me.mnuDifficulty.Text = "&Options"
    '
    'mnuPen
    '
    Me.mnuPen.Checked = True
    Me.mnuPen.Index = 0
    Me.mnuPen.Text = "&Pen"
    '
    'mnuPencil
    '
    Me.mnuPencil.Index = 1
    Me.mnuPencil.Text = "Pen&cil"
    '
    'MenuItem6
    '
    Me.MenuItem6.Index = 2
    Me.MenuItem6.Text = "-"
    '
    'mnuEasy
    '
    Me.mnuEasy.Index = 3
    Me.mnuEasy.Text = "&Easy"
    '
    'mnuMedium
    '
    Me.mnuMedium.Index = 4
    Me.mnuMedium.Text = "&Medium"
    '
    'mnuHard
    '
    Me.mnuHard.Index = 5
    Me.mnuHard.Text = "&Hard"
    '
    'MenuItem2
    '
    Me.MenuItem2.Index = 6
    Me.MenuItem2.Text = "-"
    '
    'mnuAutoValidate
    '
    Me.mnuAutoValidate.Index = 7
    Me.mnuAutoValidate.Text = "Hilight &Incorrect Values"
    '
    'MenuItem7
    '
    Me.MenuItem7.Index = 8
    Me.MenuItem7.Text = "-"
    '
    'mnuAlwaysOnTop
    '
    Me.mnuAlwaysOnTop.Index = 9
    Me.mnuAlwaysOnTop.Text = "Always on &Top"
    '
    'mnuPreferences
    '
    Me.mnuPreferences.Index = 10
    Me.mnuPreferences.Text = "P&references..."
    '
    'mnuHelp
    '
    Me.mnuHelp.Index = 3
    Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShowHelp, Me.mnuHowToPlay, Me.mnuStartTutorial, Me.MenuItem11, Me.mnuHint, Me.mnuCrossHatch, Me.MenuItem9, Me.mnuSolveOne, Me.mnuSolveAll, Me.MenuItem3, Me.mnuShowPossibilities, Me.mnuShowPossibilitiesLevel2, Me.mnuClearPossibilities, Me.MenuItem5, Me.mnuCheckForUpdates, Me.mnuAbout})
    Me.mnuHelp.Text = "&Help"
    '
    'mnuShowHelp
    '
    Me.mnuShowHelp.Index = 0
    Me.mnuShowHelp.Text = "&Help"
    '
    'mnuHowToPlay
    '
    Me.mnuHowToPlay.Index = 1
    Me.mnuHowToPlay.Text = "How to &Play"
    '
    'mnuStartTutorial
    '
    Me.mnuStartTutorial.Index = 2
    Me.mnuStartTutorial.Text = "&Tutorial"
    '
    'MenuItem11
    '
    Me.MenuItem11.Index = 3
    Me.MenuItem11.Text = "-"
    '
    'mnuHint
    '
    Me.mnuHint.Index = 4
    Me.mnuHint.Text = "H&int"
    '
    'mnuCrossHatch
    '
    Me.mnuCrossHatch.Index = 5
    Me.mnuCrossHatch.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCrossHatchNone, Me.mnuCrossHatch1, Me.mnuCrossHatch2, Me.mnuCrossHatch3, Me.mnuCrossHatch4, Me.mnuCrossHatch5, Me.mnuCrossHatch6, Me.mnuCrossHatch7, Me.mnuCrossHatch8, Me.mnuCrossHatch9})
    Me.mnuCrossHatch.Text = "C&ross Hatch"
    '
    'mnuCrossHatchNone
    '
    Me.mnuCrossHatchNone.Index = 0
    Me.mnuCrossHatchNone.Shortcut = System.Windows.Forms.Shortcut.Alt0
    Me.mnuCrossHatchNone.Text = "&None"
    '
    'mnuCrossHatch1
    '
    Me.mnuCrossHatch1.Index = 1
    Me.mnuCrossHatch1.MergeOrder = 1
    Me.mnuCrossHatch1.Shortcut = System.Windows.Forms.Shortcut.Alt1
    Me.mnuCrossHatch1.Text = "&1"
    '
    'mnuCrossHatch2
    '
    Me.mnuCrossHatch2.Index = 2
    Me.mnuCrossHatch2.MergeOrder = 2
    Me.mnuCrossHatch2.Shortcut = System.Windows.Forms.Shortcut.Alt2
    Me.mnuCrossHatch2.Text = "&2"
    '
    'mnuCrossHatch3
    '
    Me.mnuCrossHatch3.Index = 3
    Me.mnuCrossHatch3.MergeOrder = 3
    Me.mnuCrossHatch3.Shortcut = System.Windows.Forms.Shortcut.Alt3
    Me.mnuCrossHatch3.Text = "&3"
    '
    'mnuCrossHatch4
    '
    Me.mnuCrossHatch4.Index = 4
    Me.mnuCrossHatch4.MergeOrder = 4
    Me.mnuCrossHatch4.Shortcut = System.Windows.Forms.Shortcut.Alt4
    Me.mnuCrossHatch4.Text = "&4"
    '
    'mnuCrossHatch5
    '
    Me.mnuCrossHatch5.Index = 5
    Me.mnuCrossHatch5.MergeOrder = 5
    Me.mnuCrossHatch5.Shortcut = System.Windows.Forms.Shortcut.Alt5
    Me.mnuCrossHatch5.Text = "&5"
    '
    'mnuCrossHatch6
    '
    Me.mnuCrossHatch6.Index = 6
    Me.mnuCrossHatch6.MergeOrder = 6
    Me.mnuCrossHatch6.Shortcut = System.Windows.Forms.Shortcut.Alt6
    Me.mnuCrossHatch6.Text = "&6"
    '
    'mnuCrossHatch7
    '
    Me.mnuCrossHatch7.Index = 7
    Me.mnuCrossHatch7.MergeOrder = 7
    Me.mnuCrossHatch7.Shortcut = System.Windows.Forms.Shortcut.Alt7
    Me.mnuCrossHatch7.Text = "&7"
    '
    'mnuCrossHatch8
    '
    Me.mnuCrossHatch8.Index = 8
    Me.mnuCrossHatch8.MergeOrder = 8
    Me.mnuCrossHatch8.Shortcut = System.Windows.Forms.Shortcut.Alt8
    Me.mnuCrossHatch8.Text = "&8"
    '
    'mnuCrossHatch9
    '
    Me.mnuCrossHatch9.Index = 9
    Me.mnuCrossHatch9.MergeOrder = 9
    Me.mnuCrossHatch9.Shortcut = System.Windows.Forms.Shortcut.Alt9
    Me.mnuCrossHatch9.Text = "&9"
    '
    'MenuItem9
    '
    Me.MenuItem9.Index = 6
    Me.MenuItem9.Text = "-"
    '
    'mnuSolveOne
    '
    Me.mnuSolveOne.Index = 7
    Me.mnuSolveOne.Text = "Solve &One"
    '
    'mnuSolveAll
    '
    Me.mnuSolveAll.Index = 8
    Me.mnuSolveAll.Text = "Solve A&ll"
    '
    'MenuItem3
    '
    Me.MenuItem3.Index = 9
    Me.MenuItem3.Text = "-"
    '
    'mnuShowPossibilities
    '
    Me.mnuShowPossibilities.Index = 10
    Me.mnuShowPossibilities.Text = "Show Possibilities (Level &1)"
    '
    'mnuShowPossibilitiesLevel2
    '
    Me.mnuShowPossibilitiesLevel2.Index = 11
    Me.mnuShowPossibilitiesLevel2.Text = "Show Possibilities (Level &2)"
    '
    'mnuClearPossibilities
    '
    Me.mnuClearPossibilities.Index = 12
    Me.mnuClearPossibilities.Text = "&Clear Possibilities"
    '
    'MenuItem5
    '
    Me.MenuItem5.Index = 13
    Me.MenuItem5.Text = "-"
    '
    'mnuAbout
    '
    Me.mnuAbout.Index = 15
    Me.mnuAbout.Text = "&About Chisai Sudoku"
    '
    'sbStatus
    '
    Me.sbStatus.Location = New System.Drawing.Point(0, 344)
    Me.sbStatus.Name = "sbStatus"
    Me.sbStatus.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpStatus, Me.sbpDifficulty, Me.sbpCompleted, Me.sbpTimeTaken})
    Me.sbStatus.ShowPanels = True
    Me.sbStatus.Size = New System.Drawing.Size(330, 22)
    Me.sbStatus.SizingGrip = False
    Me.sbStatus.TabIndex = 1
    Me.sbStatus.Text = "Ready"
    '
    'sbpStatus
    '
    Me.sbpStatus.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
    Me.sbpStatus.Text = "Ready"
    Me.sbpStatus.Width = 147
    '
    'sbpDifficulty
    '
    Me.sbpDifficulty.Text = "Difficulty: Easy"
    Me.sbpDifficulty.ToolTipText = "The difficulty of the current puzzle"
    '
    'sbpCompleted
    '
    Me.sbpCompleted.Alignment = System.Windows.Forms.HorizontalAlignment.Center
    Me.sbpCompleted.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
    Me.sbpCompleted.MinWidth = 40
    Me.sbpCompleted.Text = "0/81"
    Me.sbpCompleted.ToolTipText = "The number of cells filled in"
    Me.sbpCompleted.Width = 40
    '
    'sbpTimeTaken
    '
    Me.sbpTimeTaken.Alignment = System.Windows.Forms.HorizontalAlignment.Center
    Me.sbpTimeTaken.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
    Me.sbpTimeTaken.Text = "00:00"
    Me.sbpTimeTaken.ToolTipText = "The amount of time you've taken on this puzzle"
    Me.sbpTimeTaken.Width = 43
    '
    'tmrTimeTaken
    '
    Me.tmrTimeTaken.Interval = 1000
    '
    'ofdOpenSavedGame
    '
    Me.ofdOpenSavedGame.DefaultExt = "csg"
    Me.ofdOpenSavedGame.Filter = "Chisai Sudoku Saved Games|*.csg|Text Files|*.txt|All Files|*.*"
    Me.ofdOpenSavedGame.Title = "Open a previously Saved Game..."
    '
    'sfdSaveGame
    '
    Me.sfdSaveGame.DefaultExt = "csg"
    Me.sfdSaveGame.Filter = "Chisai Sudoku Saved Games|*.csg|Text Files|*.txt|All Files|*.*"
    Me.sfdSaveGame.Title = "Save this game..."
    '
    'pnlSplash
    '
    Me.pnlSplash.BackgroundImage = CType(resources.GetObject("pnlSplash.BackgroundImage"), System.Drawing.Image)
    Me.pnlSplash.Controls.Add(Me.pbCloseSplash)
    Me.pnlSplash.Controls.Add(Me.llRunTutorial)
    Me.pnlSplash.Controls.Add(Me.llPlayAGame)
    Me.pnlSplash.Location = New System.Drawing.Point(5, 48)
    Me.pnlSplash.Name = "pnlSplash"
    Me.pnlSplash.Size = New System.Drawing.Size(320, 250)
    Me.pnlSplash.TabIndex = 2
    '
    'pbCloseSplash
    '
    Me.pbCloseSplash.Image = CType(resources.GetObject("pbCloseSplash.Image"), System.Drawing.Image)
    Me.pbCloseSplash.Location = New System.Drawing.Point(296, 3)
    Me.pbCloseSplash.Name = "pbCloseSplash"
    Me.pbCloseSplash.Size = New System.Drawing.Size(21, 21)
    Me.pbCloseSplash.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
    Me.pbCloseSplash.TabIndex = 2
    Me.pbCloseSplash.TabStop = False
    Me.SplashTip.SetToolTip(Me.pbCloseSplash, "Close the Splash Screen")
    '
    'llRunTutorial
    '
    Me.llRunTutorial.BackColor = System.Drawing.Color.Transparent
    Me.llRunTutorial.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.llRunTutorial.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
    Me.llRunTutorial.Location = New System.Drawing.Point(8, 224)
    Me.llRunTutorial.Name = "llRunTutorial"
    Me.llRunTutorial.Size = New System.Drawing.Size(104, 23)
    Me.llRunTutorial.TabIndex = 1
    Me.llRunTutorial.TabStop = True
    Me.llRunTutorial.Text = "Learn to Play"
    Me.llRunTutorial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'llPlayAGame
    '
    Me.llPlayAGame.BackColor = System.Drawing.Color.Transparent
    Me.llPlayAGame.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.llPlayAGame.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
    Me.llPlayAGame.Location = New System.Drawing.Point(208, 224)
    Me.llPlayAGame.Name = "llPlayAGame"
    Me.llPlayAGame.Size = New System.Drawing.Size(104, 23)
    Me.llPlayAGame.TabIndex = 0
    Me.llPlayAGame.TabStop = True
    Me.llPlayAGame.Text = "Play a Game"
    Me.llPlayAGame.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'pdPrint
    '
    Me.pdPrint.Document = Me.pdPrintBoard
    '
    'pdPrintBoard
    '
    Me.pdPrintBoard.DocumentName = "Chisai Sudoku Gameboard"
    '
    'ppdPreview
    '
    Me.ppdPreview.AutoScrollMargin = New System.Drawing.Size(0, 0)
    Me.ppdPreview.AutoScrollMinSize = New System.Drawing.Size(0, 0)
    Me.ppdPreview.ClientSize = New System.Drawing.Size(400, 300)
    Me.ppdPreview.Document = Me.pdPrintBoard
    Me.ppdPreview.Enabled = True
    Me.ppdPreview.Icon = CType(resources.GetObject("ppdPreview.Icon"), System.Drawing.Icon)
    Me.ppdPreview.Location = New System.Drawing.Point(17, 54)
    Me.ppdPreview.MinimumSize = New System.Drawing.Size(375, 250)
    Me.ppdPreview.Name = "ppdPreview"
    Me.ppdPreview.TransparencyKey = System.Drawing.Color.Empty
    Me.ppdPreview.UseAntiAlias = True
    Me.ppdPreview.Visible = False
    '
    'mnuCheckForUpdates
    '
    Me.mnuCheckForUpdates.Index = 14
    Me.mnuCheckForUpdates.Text = "Check for &Updates..."
    '
    'frmMain
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(330, 366)
    Me.Controls.Add(Me.pnlSplash)
    Me.Controls.Add(Me.SudokuGamegrid1)
    Me.Controls.Add(Me.sbStatus)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Menu = Me.MainMenu1
    Me.MinimumSize = New System.Drawing.Size(338, 400)
    Me.Name = "frmMain"
    Me.Text = "Chisai Sudoku"
    CType(Me.sbpStatus, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.sbpDifficulty, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.sbpCompleted, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.sbpTimeTaken, System.ComponentModel.ISupportInitialize).EndInit()
    Me.pnlSplash.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
