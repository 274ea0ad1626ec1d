' Provides the main window of a sudoku game built on SudokuEngine: it wires a SudokuGame to a
' SudokuGamegrid control, turns menu commands into game calls and keeps the status bar, timer and
' tutorial window in step with the grid. Starting a numbered game sets the grid to Generating,
' asks the game to build a board, and starts the timer; the game's RefreshBoard event then
' switches the grid to Playing and resets the clock. Window placement, difficulty, validation and
' colours are read from Settings when the form loads and written back when it closes. Printing
' stores the chosen options in fields that the PrintPage handler reads when it lays out a one-page
' grid.
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports SudokuEngine

Public Class frmMain

#Region " Class variables "
  ''' <summary>
  ''' Declared WithEvents so that _game_RefreshBoard can handle the board-refresh event; the grid is
  ''' given this same instance in frmMain_Load.
  ''' </summary>
  Private WithEvents _game As New SudokuGame
  Private _newgamedifficulty As GameDifficulty = GameDifficulty.Easy
  Private _printincolor As Boolean = False
  Private _scaletopage As Boolean = False
  ''' <summary>
  ''' Seconds of active play, counted by tmrTimeTaken_Tick and set back to zero each time the game
  ''' raises RefreshBoard.
  ''' </summary>
  Private _secondstaken As Long
  ''' <summary>
  ''' Created eagerly so that the IsDisposed checks throughout the form never meet Nothing;
  ''' llRunTutorial_LinkClicked replaces it once it has been closed.
  ''' </summary>
  Private _tutorial As frmTutorial = New frmTutorial
  ''' <summary>
  ''' Set by Main before Application.Run, so frmMain_Load sees it and opens the file after the
  ''' defaults have been applied.
  ''' </summary>
  Private _filetoload As String
#End Region

#Region " Class Properties "
  Public Property FileToLoad() As String
    Get
      Return _filetoload
    End Get
    Set(ByVal Value As String)
      _filetoload = Value
    End Set
  End Property
  Public ReadOnly Property Game() As SudokuGame
    Get
      Return _game
    End Get
  End Property
  Public Property NewGameDifficulty() As GameDifficulty
    Get
      Return _newgamedifficulty
    End Get
    Set(ByVal Value As GameDifficulty)
      _newgamedifficulty = Value
    End Set
  End Property
#End Region

  ''' <summary>
  ''' The first command-line argument is passed on only when it names an existing file, so a bad
  ''' path starts the program with no game rather than with an error.
  ''' </summary>
  <STAThread()> _
  Public Shared Sub Main(ByVal args() As String)
    Dim f As New frmMain
    If args.Length > 0 Then
      If IO.File.Exists(args(0)) Then
        f.FileToLoad = args(0)
      End If
    End If
    Application.Run(f)
  End Sub

#Region " Form Init "
  Public Sub New()
    MyBase.New()

    ' Visual styles have to be turned on before InitializeComponent creates the controls, or the
    ' controls keep the classic look.
    Application.EnableVisualStyles()
    Application.DoEvents()
    'This call is required by the Windows Form Designer. 
    InitializeComponent()
  End Sub

#End Region

#Region " Class events "
  ''' <summary>
  ''' Runs in this order: settings are applied, the grid is bound to _game, the splash panel is
  ''' centred, the automatic update check runs, and last any file named on the command line is
  ''' opened.
  ''' </summary>
  Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    LoadDefaults()
    Me.SudokuGamegrid1.Game = _game
    CenterControlToControl(pnlSplash, Me.SudokuGamegrid1)
    ' When the stored UpdateCheck time is more than 10 days old, the update dialog opens in
    ' automatic mode; the time is saved again whatever the user answers, so the next prompt comes
    ' 10 days later.
    Dim elapsedinterval As TimeSpan = Now.Subtract(CDate(Settings.GetValue("UpdateCheck", "2005-01-01")))
    If elapsedinterval.TotalDays > 10 Then
      Dim f As New frmUpdate
      f.Automatic = True
      If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
        Process.Start(f.URL)
      End If
      Settings.SetValue("UpdateCheck", Now)
    End If
    If Me.FileToLoad <> "" Then
      Try
        _game.LoadFromFile(Me.FileToLoad)
        ' These follow the same sequence as Open Saved Game: clear cross-hatching, mark the grid as
        ' playing, then start the clock. A file that fails to load gets the same message.
        Me.SudokuGamegrid1.CrossHatchNumber = 0
        Me.SudokuGamegrid1.Status = GameStatus.Playing
        tmrTimeTaken.Start()
      Catch ex As Exception
        MsgBox("Unabled to open saved game in file " & Me.FileToLoad & "." & vbCrLf & "Reason: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "Chisai Sudoku - Load Gane Error")
      End Try
    End If
  End Sub


  Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    ' The prompt appears only for a numbered game that is playing or paused; custom games
    ' (GameNumber 0) and finished games close without asking.
    If ((Me.SudokuGamegrid1.Status = GameStatus.Playing Or Me.SudokuGamegrid1.Status = GameStatus.Paused) And _game.GameNumber > 0) Then
      If (MsgBox("You are currently playing a game. Are you sure you want to quit Chisai Sudoku?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Chisai Sudoku") = MsgBoxResult.No) Then
        e.Cancel = True
        Exit Sub
      End If
    End If
  
    ' These are the keys that LoadDefaults reads back on the next start.
    Settings.SetValue("AlwaysOnTop", Me.TopMost)
    Settings.SetValue("DefaultDifficulty", Me.NewGameDifficulty.ToString)
    Settings.SetValue("AutoValidate", Me.SudokuGamegrid1.ShowIncorrect)
    ' Bounds are stored only from the Normal state, so a window closed while maximized keeps its
    ' last normal size and position, and WindowState restores the maximized state on top of them.
    If Me.WindowState = FormWindowState.Normal Then
      Settings.SetValue("X", Me.Left)
      Settings.SetValue("Y", Me.Top)
      Settings.SetValue("Width", Me.Width)
      Settings.SetValue("Height", Me.Height)
    End If
    Settings.SetValue("WindowState", Me.WindowState.ToString)
  End Sub

  Private Sub frmMain_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
    CenterControlToControl(pnlSplash, Me.SudokuGamegrid1)
  End Sub

  ''' <summary>
  ''' Keeps the tutorial window docked to the left of the main window with a one-pixel gap: for
  ''' example, with Left = 500 and a tutorial width of 250, the tutorial's Left becomes 249.
  ''' </summary>
  Private Sub frmMain_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
    If Not _tutorial.IsDisposed Then
      _tutorial.Top = Me.Top
      _tutorial.Left = Me.Left - _tutorial.Width - 1
    End If
  End Sub
#End Region

#Region " Core program methods "
  ''' <summary>
  ''' Restores the saved preferences and falls back to defaults for any missing key. The bounds are
  ''' set before WindowState, so a maximized window still has sensible normal bounds to return to.
  ''' </summary>
  Public Sub LoadDefaults()
    TopMost = Convert.ToBoolean(Settings.GetValue("AlwaysOnTop", False))
    NewGameDifficulty = [Enum].Parse(GetType(GameDifficulty), Settings.GetValue("DefaultDifficulty", "Easy"))
    SudokuGamegrid1.ShowIncorrect = Convert.ToBoolean(Settings.GetValue("AutoValidate", False))
    Dim w, h, x, y As Integer
    w = Settings.GetValue("Width", Me.MinimumSize.Width)
    h = Settings.GetValue("Height", Me.MinimumSize.Height)
    ' The default position centres a minimum-size window in the primary working area: with a width
    ' of 1280 and a minimum width of 400, x = 640 - 200 = 440.
    x = Settings.GetValue("X", (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width \ 2) - (w \ 2))
    y = Settings.GetValue("Y", (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height \ 2) - (h \ 2))
    Me.SetBounds(x, y, w, h)
    WindowState = [Enum].Parse(GetType(FormWindowState), Settings.GetValue("WindowState", "Normal"))
    Dim f As New frmPreferences
    ' Builds a preferences form without showing it and copies the BackColor of each Panel in
    ' GroupBox1 onto the grid property whose name is the panel's name minus its first three
    ' characters. Each such panel must match a public SudokuGamegrid property, because GetProperty
    ' returns Nothing otherwise.
    For Each c As Control In f.GroupBox1.Controls
      If c.GetType = GetType(Panel) Then
        Dim p As Reflection.PropertyInfo = GetType(SudokuGamegrid).GetProperty(c.Name.Substring(3))
        p.SetValue(SudokuGamegrid1, c.BackColor, Nothing)
      End If
    Next
  End Sub
  ''' <summary>
  ''' Centres c1 in c2's client coordinates, which assumes that c1 sits inside c2; it runs again on
  ''' every resize.
  ''' </summary>
  Private Sub CenterControlToControl(ByVal c1 As Control, ByVal c2 As Control)
    c1.Left = (c2.Width \ 2) - (c1.Width \ 2)
    c1.Top = (c2.Height \ 2) - (c1.Height \ 2)
  End Sub
#End Region

#Region " Generic Game Control Events and Handlers "
  ''' <summary>
  ''' Handles every board rebuild raised by the game, whether new, selected, blank, restarted or
  ''' loaded. It hides the splash, marks the grid as Playing, tells a visible tutorial about the new
  ''' board, and updates the title, difficulty and filled-square count.
  ''' </summary>
  Private Sub _game_RefreshBoard() Handles _game.RefreshBoard
    pnlSplash.Visible = False
    SudokuGamegrid1.Status = GameStatus.Playing
    If Not _tutorial.IsDisposed Then
      If _tutorial.Visible Then
        _tutorial.EventOccured(New ContinueTriggerEventArgs(ContinueTrigger.BoardGenerated))
      End If
    End If
    ' Pending messages are processed before the explicit Refresh, so the grid repaints straight
    ' away with the new status.
    Application.DoEvents()
    SudokuGamegrid1.Refresh()
    ' GameNumber 0 marks a board not made from a numbered puzzle, such as a blank or custom one,
    ' which has no difficulty to show.
    If _game.GameNumber = 0 Then
      Me.Text = "Chisai Sudoku - Custom Game"
      sbpDifficulty.Text = "Difficulty: N/A"
    Else
      Me.Text = "Chisai Sudoku - Game #" & _game.GameNumber
      sbpDifficulty.Text = "Difficulty: " & _game.Difficulty.ToString
    End If
    ' The count restarts here and not in the menu handlers, so a restart or a loaded file also
    ' begins again at 00:00.
    _secondstaken = 0
    sbpCompleted.Text = String.Format("{0}/81", _game.GameBoard.FilledCount)
  End Sub
#End Region

#Region " Menu: File "
  ''' <summary>
  ''' Pause and Restart apply only to a numbered game still in progress; the Pause check mark
  ''' mirrors the grid's Paused status.
  ''' </summary>
  Private Sub mnuFile_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFile.Popup
    mnuPause.Checked = Me.SudokuGamegrid1.Status = GameStatus.Paused And _game.GameNumber > 0
    mnuPause.Enabled = _game.GameNumber > 0 And (Me.SudokuGamegrid1.Status = GameStatus.Paused Or Me.SudokuGamegrid1.Status = GameStatus.Playing)
    mnuRestartGame.Enabled = _game.GameNumber > 0 And (Me.SudokuGamegrid1.Status = GameStatus.Paused Or Me.SudokuGamegrid1.Status = GameStatus.Playing)
  End Sub

  ''' <summary>
  ''' Generating is set before NewGame so that the status handler shows the wait cursor and building
  ''' text while the board is made; RefreshBoard later switches the grid to Playing.
  ''' </summary>
  Private Sub mnuNewGame_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewGame.Click
    SudokuGamegrid1.CrossHatchNumber = 0
    SudokuGamegrid1.Status = GameStatus.Generating
    _game.NewGame(Me.NewGameDifficulty)
    tmrTimeTaken.Start()
  End Sub

  ''' <summary>
  ''' Clears cross-hatching before the restart so that no digit stays highlighted on the fresh
  ''' board.
  ''' </summary>
  Private Sub mnuRestartGame_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRestartGame.Click
    If MsgBox("Are you sure you want to restart this game? Your current game will be lost.", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Chisai Sudoku - Restart Game") = MsgBoxResult.No Then Exit Sub
    SudokuGamegrid1.CrossHatchNumber = 0
    _game.RestartGame()
  End Sub

  Private Sub mnuBlankBoard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBlankBoard.Click
    SudokuGamegrid1.CrossHatchNumber = 0
    SudokuGamegrid1.Status = GameStatus.Generating
    _game.BlankGame()
  End Sub

  ''' <summary>
  ''' The dialog starts out holding the current game number; the number entered there is converted
  ''' with CInt and used with the current new-game difficulty.
  ''' </summary>
  Private Sub mnuSelectGame_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectGame.Click
    Dim f As New frmOpenGame
    f.txtGameNumber.Text = _game.GameNumber
    If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
      SudokuGamegrid1.Status = GameStatus.Generating
      SudokuGamegrid1.CrossHatchNumber = 0
      _game.NewGame(CInt(f.txtGameNumber.Text), Me.NewGameDifficulty)
      tmrTimeTaken.Start()
    End If
  End Sub

  ''' <summary>
  ''' Switches between Paused and Playing; tmrTimeTaken_Tick counts only Playing time, so pausing
  ''' stops the clock without stopping the timer.
  ''' </summary>
  Private Sub mnuPause_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPause.Click
    If Me.SudokuGamegrid1.Status = GameStatus.Paused Then
      Me.SudokuGamegrid1.Status = GameStatus.Playing
    Else
      Me.SudokuGamegrid1.Status = GameStatus.Paused
    End If
  End Sub

  ''' <summary>
  ''' A file that fails to load raises an exception, which shows the same message used for a file
  ''' named on the command line; the grid status and timer change only on success.
  ''' </summary>
  Private Sub mnuOpenGame_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOpenGame.Click
    If ofdOpenSavedGame.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
      Try
        _game.LoadFromFile(ofdOpenSavedGame.FileName)
        Me.SudokuGamegrid1.CrossHatchNumber = 0
        Me.SudokuGamegrid1.Status = GameStatus.Playing
        tmrTimeTaken.Start()
      Catch ex As Exception
        MsgBox("Unabled to open saved game in file " & ofdOpenSavedGame.FileName & "." & vbCrLf & "Reason: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "Chisai Sudoku - Load Gane Error")
      End Try
    End If
  End Sub

  Private Sub mnuSaveGame_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveGame.Click
    If sfdSaveGame.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
      Try
        _game.SaveToFile(sfdSaveGame.FileName)
      Catch ex As Exception
        MsgBox("Unabled to save this game to file " & sfdSaveGame.FileName & "." & vbCrLf & "Reason: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "Chisai Sudoku - Save Game Error")
      End Try
    End If
  End Sub

  Private Sub mnuPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
    PrintBoard()
  End Sub

  Private Sub mnuPrintPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrintPreview.Click
    PrintPreview()
  End Sub

  Private Sub mnuExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExit.Click
    Me.Close()
  End Sub
#End Region

#Region " Menu: Edit "
  ''' <summary>
  ''' Paste is enabled only when the clipboard holds string data, which is the only format both
  ''' paste handlers read.
  ''' </summary>
  Private Sub mnuEdit_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.Popup
    mnuPasteBoard.Enabled = Clipboard.GetDataObject.GetDataPresent(GetType(String))
  End Sub
  Private Sub mnuCopyBoard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopyBoard.Click
    ' The True argument keeps the text on the clipboard after the program exits.
    Clipboard.SetDataObject(SudokuGamegrid1.ToASCII, True)
  End Sub
  ''' <summary>
  ''' Asks first when a numbered game is in progress. Any exception from FromASCII is reported as an
  ''' unsupported clipboard format.
  ''' </summary>
  Private Sub mnuPasteBoard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPasteBoard.Click
    If ((Me.SudokuGamegrid1.Status = GameStatus.Playing Or Me.SudokuGamegrid1.Status = GameStatus.Paused) And _game.GameNumber > 0) Then
      If (MsgBox("You are currently playing a game. Are you sure you want to paste data from the clipboard in?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Chisai Sudoku") = MsgBoxResult.No) Then
        Exit Sub
      End If
    End If
    Try
      SudokuGamegrid1.FromASCII(CType(Clipboard.GetDataObject.GetData(GetType(String)), String))
    Catch ex As Exception
      MsgBox("Unable to paste data from the clipboard: the data was in an unsupported format.", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "Chisai Sudoku")
    End Try
  End Sub
  ''' <summary>
  ''' Same as Paste, except that Game.FixBoard is applied to the pasted board and the grid
  ''' repainted; both steps are inside the Try, so failures there give the same message.
  ''' </summary>
  Private Sub mnuPasteAsGivens_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPasteAsGivens.Click
    If ((Me.SudokuGamegrid1.Status = GameStatus.Playing Or Me.SudokuGamegrid1.Status = GameStatus.Paused) And _game.GameNumber > 0) Then
      If (MsgBox("You are currently playing a game. Are you sure you want to paste data from the clipboard in?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Chisai Sudoku") = MsgBoxResult.No) Then
        Exit Sub
      End If
    End If
    Try
      SudokuGamegrid1.FromASCII(CType(Clipboard.GetDataObject.GetData(GetType(String)), String))
      Game.FixBoard()
      SudokuGamegrid1.Refresh()
    Catch ex As Exception
      MsgBox("Unable to paste data from the clipboard: the data was in an unsupported format.", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "Chisai Sudoku")
    End Try
  End Sub
#End Region

#Region " Menu: Options "
  ''' <summary>
  ''' Refreshes the check marks from current state each time the menu opens, so the click handlers
  ''' only have to change the values. Auto-validate is shown as checked and enabled only for
  ''' numbered games.
  ''' </summary>
  Private Sub mnuDifficulty_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDifficulty.Popup
    mnuEasy.Checked = NewGameDifficulty = GameDifficulty.Easy
    mnuMedium.Checked = NewGameDifficulty = GameDifficulty.Medium
    mnuHard.Checked = NewGameDifficulty = GameDifficulty.Hard
    mnuPen.Checked = SudokuGamegrid1.PenMode
    mnuPencil.Checked = Not SudokuGamegrid1.PenMode
    mnuAutoValidate.Checked = SudokuGamegrid1.ShowIncorrect And _game.GameNumber > 0
    mnuAutoValidate.Enabled = _game.GameNumber > 0
    mnuAlwaysOnTop.Checked = Me.TopMost
  End Sub

  Private Sub mnuPen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPen.Click
    SudokuGamegrid1.PenMode = True
  End Sub

  Private Sub mnuPencil_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPencil.Click
    SudokuGamegrid1.PenMode = False
  End Sub

  Private Sub mnuEasy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEasy.Click
    NewGameDifficulty = GameDifficulty.Easy
  End Sub

  Private Sub mnuMedium_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMedium.Click
    NewGameDifficulty = GameDifficulty.Medium
  End Sub

  Private Sub mnuHard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHard.Click
    NewGameDifficulty = GameDifficulty.Hard
  End Sub

  Private Sub mnuAutoValidate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAutoValidate.Click
    SudokuGamegrid1.ShowIncorrect = Not SudokuGamegrid1.ShowIncorrect
  End Sub

  Private Sub mnuAlwaysOnTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAlwaysOnTop.Click
    TopMost = Not TopMost
  End Sub

  ''' <summary>
  ''' Applies the panel colours with the same name-to-property reflection as LoadDefaults, but only
  ''' when the dialog returns OK.
  ''' </summary>
  Private Sub mnuPreferences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreferences.Click
    Dim f As New frmPreferences
    If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
      For Each c As Control In f.GroupBox1.Controls
        If c.GetType = GetType(Panel) Then
          Dim p As Reflection.PropertyInfo = GetType(SudokuGamegrid).GetProperty(c.Name.Substring(3))
          p.SetValue(SudokuGamegrid1, c.BackColor, Nothing)
        End If
      Next
    End If
  End Sub
#End Region

#Region " Menu: Help "
  Private Sub mnuShowHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowHelp.Click
    Help.ShowHelp(Me, "ChisaiSudoku.chm")
  End Sub

  Private Sub mnuHowToPlay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHowToPlay.Click
    Help.ShowHelp(Me, "ChisaiSudoku.chm", "HowToPlay.htm")
  End Sub

  Private Sub mnuStartTutorial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuStartTutorial.Click
    Call llRunTutorial_LinkClicked(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Tries Hint(False) and then Hint(True); a successful hint only moves the selection to the
  ''' square and never fills in a value. A visible tutorial is told about the hint whether or not
  ''' one was found.
  ''' </summary>
  Private Sub mnuHint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHint.Click
    Dim hr As HintResults = _game.Hint(False)
    If hr.Success Then
      Me.SudokuGamegrid1.SelectedSquare = New Point(hr.X, hr.Y)
    Else
      hr = _game.Hint(True)
      If hr.Success Then
        Me.SudokuGamegrid1.SelectedSquare = New Point(hr.X, hr.Y)
      Else
        MsgBox("There are no more solvable squares.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Chisai Sudoku - Hint")
      End If
    End If
    If Not _tutorial.IsDisposed Then
      If _tutorial.Visible Then
        _tutorial.EventOccured(New ContinueTriggerEventArgs(ContinueTrigger.HintSelected))
      End If
    End If
  End Sub

  ''' <summary>
  ''' Each cross-hatch menu item carries its digit in MergeOrder, so the item whose MergeOrder
  ''' equals the grid's CrossHatchNumber gets the check mark.
  ''' </summary>
  Private Sub mnuCrossHatch_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCrossHatch.Popup
    For Each mi As MenuItem In mnuCrossHatch.MenuItems
      mi.Checked = Me.SudokuGamegrid1.CrossHatchNumber = mi.MergeOrder
    Next
  End Sub
  Private Sub mnuCrossHatchNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCrossHatchNone.Click
    SudokuGamegrid1.CrossHatchNumber = 0
  End Sub
  ''' <summary>
  ''' One handler serves all nine digit items. Clicking the digit already active sets it back to 0,
  ''' which turns cross-hatching off; for example, choosing 5 twice gives 5 and then 0.
  ''' </summary>
  Private Sub CrossHatchValue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCrossHatch1.Click, mnuCrossHatch2.Click, mnuCrossHatch3.Click, mnuCrossHatch4.Click, mnuCrossHatch5.Click, mnuCrossHatch6.Click, mnuCrossHatch7.Click, mnuCrossHatch8.Click, mnuCrossHatch9.Click
    If SudokuGamegrid1.CrossHatchNumber = CType(sender, MenuItem).MergeOrder Then
      SudokuGamegrid1.CrossHatchNumber = 0
    Else
      SudokuGamegrid1.CrossHatchNumber = CType(sender, MenuItem).MergeOrder
    End If
  End Sub

  ''' <summary>
  ''' Unlike mnuHint_Click, this uses only Hint(False), and it writes the hinted value into the
  ''' selected square through the grid.
  ''' </summary>
  Private Sub mnuSolveOne_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSolveOne.Click
    Dim hr As HintResults = _game.Hint(False)
    If hr.Success Then
      Me.SudokuGamegrid1.SelectedSquare = New Point(hr.X, hr.Y)
      Me.SudokuGamegrid1.SetSelected(hr.Value)
    Else
      MsgBox("There are no more solvable squares.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Chisai Sudoku - Solve one Square")
    End If
  End Sub

  Private Sub mnuSolveAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSolveAll.Click
    ' The BoardChanged handler is called directly so that the filled count in the status bar
    ' reflects the squares the solver filled in.
    _game.SolveAll()
    Me.SudokuGamegrid1_BoardChanged(Nothing, Nothing)
    MsgBox("I solved as much as possible.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Chisai Sudoku - Solve Puzzle")
  End Sub

  Private Sub mnuShowPossibilities_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowPossibilities.Click
    _game.ShowPossibilities()
  End Sub

  Private Sub mnuShowPossibilitiesLevel2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowPossibilitiesLevel2.Click
    _game.ShowAllPossibilities()
  End Sub

  Private Sub mnuClearPossibilities_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClearPossibilities.Click
    Me._game.ClearPossibilities()
  End Sub

  Private Sub mnuCheckForUpdates_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCheckForUpdates.Click
    Dim f As New frmUpdate
    If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
      Process.Start(f.URL)
    End If
    ' The timestamp is saved even when the dialog is cancelled, which pushes the next automatic
    ' check in frmMain_Load 10 days further away.
    Settings.SetValue("UpdateCheck", Now)
  End Sub

  Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
    Dim f As New frmAbout
    f.ShowDialog(Me)
  End Sub
#End Region

#Region " Status Bar Events "
  ''' <summary>
  ''' Adds one second per tick only while a numbered game is Playing, but redraws the mm:ss text on
  ''' every tick: 125 seconds shows as 02:05, and minutes past 99 simply take more digits.
  ''' </summary>
  Private Sub tmrTimeTaken_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTimeTaken.Tick
    If Me.SudokuGamegrid1.Status = GameStatus.Playing And _game.GameNumber > 0 Then _secondstaken += 1
    sbpTimeTaken.Text = String.Format("{0:D2}:{1:D2}", _secondstaken \ 60, _secondstaken Mod 60)
  End Sub
  Private Sub SudokuGamegrid1_StatusChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SudokuGamegrid1.StatusChanged
    ' The text is rebuilt from the game number on every status change, and then a suffix is added
    ' or the whole text is replaced for the new status.
    sbpStatus.Text = "Game #" & _game.GameNumber
    SudokuGamegrid1.PenMode = SudokuGamegrid1.PenMode
    Select Case SudokuGamegrid1.Status
      ' Generating replaces the whole text and hides the splash; the grid's cursor changes to the
      ' wait cursor here.
      Case GameStatus.Generating
        pnlSplash.Visible = False
        sbpStatus.Text = "Building Gameboard..."
        SudokuGamegrid1.Cursor = Cursors.WaitCursor
      Case GameStatus.Paused
        sbpStatus.Text &= " (Paused)"
      Case GameStatus.Playing
      Case GameStatus.Won, GameStatus.GameOver
        sbpStatus.Text &= " (Game Over)"
    End Select
  End Sub

  ''' <summary>
  ''' The tutorial hears about grid events only while it exists and is visible; the same guard is
  ''' used for each event forwarded to it.
  ''' </summary>
  Private Sub SudokuGamegrid1_CrossHatchValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SudokuGamegrid1.CrossHatchValueChanged
    If Not _tutorial.IsDisposed Then
      If _tutorial.Visible Then
        _tutorial.EventOccured(New ContinueTriggerEventArgs(ContinueTrigger.CrossHatchEnabled, SudokuGamegrid1.CrossHatchNumber))
      End If
    End If
  End Sub

  Private Sub SudokuGamegrid1_SquareChanged(ByVal x As Integer, ByVal y As Integer, ByVal value As Integer) Handles SudokuGamegrid1.SquareChanged
    If Not _tutorial.IsDisposed Then
      If _tutorial.Visible Then
        _tutorial.EventOccured(New ContinueTriggerEventArgs(ContinueTrigger.SquareValueSet, x, y, value))
      End If
    End If
  End Sub

  ''' <summary>
  ''' Also called directly by mnuSolveAll_Click with Nothing arguments, which is possible because
  ''' neither argument is read.
  ''' </summary>
  Private Sub SudokuGamegrid1_BoardChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SudokuGamegrid1.BoardChanged
    sbpCompleted.Text = String.Format("{0}/81", _game.GameBoard.FilledCount)
  End Sub
#End Region

#Region " Splash Screen "
  ''' <summary>
  ''' Starts a game of the current default difficulty by the same route as File, New Game.
  ''' </summary>
  Private Sub llPlayAGame_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llPlayAGame.LinkClicked
    pnlSplash.Visible = False
    mnuNewGame_Click(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Locks the window into a fixed, always-on-top normal size with validation and pen mode on,
  ''' centres it, and then places the tutorial to its left, one pixel away, matching
  ''' frmMain_LocationChanged.
  ''' </summary>
  Private Sub llRunTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llRunTutorial.LinkClicked
    pnlSplash.Visible = False
    Me.WindowState = FormWindowState.Normal
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.TopMost = True
    SudokuGamegrid1.ShowIncorrect = True
    SudokuGamegrid1.PenMode = True
    Me.CenterToScreen()
    ' A tutorial window that was closed is disposed, so a new one takes its place.
    If _tutorial.IsDisposed Then _tutorial = New frmTutorial
    _tutorial.MainForm = Me
    _tutorial.Show()
    _tutorial.Top = Me.Top
    _tutorial.Left = Me.Left - _tutorial.Width - 1
    _tutorial.StartTutorial()
  End Sub

#Region " Splash Screen Close Button "
  ''' <summary>
  ''' Each mouse state swaps in a new bitmap loaded from the resources embedded next to frmMain.
  ''' </summary>
  Private Sub pbCloseSplash_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCloseSplash.MouseEnter
    Me.pbCloseSplash.Image = New System.Drawing.Bitmap(GetType(frmMain), "xhilight.gif")
  End Sub

  Private Sub pbCloseSplash_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbCloseSplash.MouseDown
    If e.Button = Windows.Forms.MouseButtons.Left Then
      Me.pbCloseSplash.Image = New System.Drawing.Bitmap(GetType(frmMain), "xpush.gif")
    End If
  End Sub

  ''' <summary>
  ''' While the left button is held, the pressed image shows only while the pointer stays strictly
  ''' inside the picture box; the outer edge counts as outside.
  ''' </summary>
  Private Sub pbCloseSplash_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbCloseSplash.MouseMove
    If e.Button = Windows.Forms.MouseButtons.Left Then
      If e.X > 0 AndAlso e.X < pbCloseSplash.Width AndAlso e.Y > 0 AndAlso e.Y < pbCloseSplash.Height Then
        Me.pbCloseSplash.Image = New System.Drawing.Bitmap(GetType(frmMain), "xpush.gif")
      Else
        Me.pbCloseSplash.Image = New System.Drawing.Bitmap(GetType(frmMain), "xnormal.gif")
      End If
    End If
  End Sub

  Private Sub pbCloseSplash_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbCloseSplash.MouseUp
    Me.pbCloseSplash.Image = New System.Drawing.Bitmap(GetType(frmMain), "xnormal.gif")
  End Sub

  Private Sub pbCloseSplash_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCloseSplash.MouseLeave
    Me.pbCloseSplash.Image = New System.Drawing.Bitmap(GetType(frmMain), "xnormal.gif")
  End Sub

  Private Sub pbCloseSplash_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCloseSplash.Click
    pnlSplash.Visible = False
  End Sub

#End Region

#End Region

#Region " Printing Methods "
  ''' <summary>
  ''' Both dialogs can cancel printing. Colour printing is offered only when the printer supports
  ''' it, and the options are kept in fields because pdPrintBoard_PrintPage reads them during Print.
  ''' </summary>
  Private Sub PrintBoard()
    Dim p As New frmPrintOptions
    p.cbPrintInColor.Enabled = pdPrint.PrinterSettings.SupportsColor
    If p.ShowDialog(Me) = DialogResult.Cancel Then Exit Sub
    _printincolor = p.cbPrintInColor.Checked
    _scaletopage = p.cbScaleToPage.Checked
    If pdPrint.ShowDialog(Me) = DialogResult.Cancel Then Exit Sub
    pdPrintBoard.Print()
  End Sub

  ''' <summary>
  ''' Stores the same option fields as PrintBoard before opening the preview dialog, but skips the
  ''' printer dialog.
  ''' </summary>
  Private Sub PrintPreview()
    Dim p As New frmPrintOptions
    p.cbPrintInColor.Enabled = pdPrint.PrinterSettings.SupportsColor
    If p.ShowDialog(Me) = DialogResult.Cancel Then Exit Sub
    _printincolor = p.cbPrintInColor.Checked
    _scaletopage = p.cbScaleToPage.Checked
    ppdPreview.ShowDialog(Me)
  End Sub

  ''' <summary>
  ''' Draws the banner, the game number, the grid and the footer text on a single page, using the
  ''' grid's colours in colour mode or fixed greys and black otherwise. Cells are offset by one
  ''' border thickness for each completed 3x3 block plus a leading border, so four border strips run
  ''' across the grid.
  ''' </summary>
  Private Sub pdPrintBoard_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdPrintBoard.PrintPage
    Dim cellsizewidth, cellsizeheight As Integer
    Dim gridheight, gridwidth As Integer
    Dim gridoriginx, gridoriginy As Integer
    Dim b As New SolidBrush(Color.Blue)
    Dim f As Font
    Dim p As New Pen(Color.Black)
    Dim bm As New Bitmap(GetType(frmMain), "ChisaiSudokuPrintBanner.gif")

    ' Scaling makes a square grid whose side is the shorter margin dimension: margins of 1000 x
    ' 700 give percenttofill 0.7 and a 700 x 700 grid.
    If _scaletopage Then
      Dim percenttofill As Decimal
      If e.MarginBounds.Width > e.MarginBounds.Height Then
        ' Printing in landscape: scale to height
        percenttofill = e.MarginBounds.Height / e.MarginBounds.Width
        gridwidth = e.MarginBounds.Width * percenttofill
        gridheight = e.MarginBounds.Height
      Else
        ' Printing in portrait: scale to width
        percenttofill = e.MarginBounds.Width / e.MarginBounds.Height
        gridwidth = e.MarginBounds.Width
        gridheight = e.MarginBounds.Height * percenttofill
      End If
      gridoriginx = e.MarginBounds.Left + e.MarginBounds.Width \ 2 - gridwidth \ 2
      gridoriginy = e.MarginBounds.Top + e.MarginBounds.Height \ 2 - gridheight \ 2
      ' Integer division can leave spare pixels: a 700 grid with BorderThickness 3 gives cells of
      ' (700 - 12) \ 9 = 76, and the font gets a 72-pixel height, never less than 4.
      cellsizeheight = (gridheight - SudokuGamegrid1.BorderThickness * 4) \ 9
      cellsizewidth = (gridwidth - SudokuGamegrid1.BorderThickness * 4) \ 9
      f = New Font("Arial", Math.Max(cellsizeheight - 4, 4), GraphicsUnit.Pixel)
    Else
      ' 32x32 cells
      cellsizeheight = 32
      cellsizewidth = 32
      ' The grid comes to 3*4 + 32*9 = 300 with BorderThickness 3, and is centred on the margins.
      gridwidth = SudokuGamegrid1.BorderThickness * 4 + cellsizewidth * 9
      gridheight = SudokuGamegrid1.BorderThickness * 4 + cellsizeheight * 9
      gridoriginx = e.MarginBounds.Left + e.MarginBounds.Width \ 2 - gridwidth \ 2
      gridoriginy = e.MarginBounds.Top + e.MarginBounds.Height \ 2 - gridheight \ 2
      f = New Font("Verdana", 24)
    End If

    'Fill the border
    b.Color = IIf(_printincolor, SudokuGamegrid1.BorderColor, Color.Gray)
    ' The banner is centred across the margins and placed 40 points above the top of the grid; the
    ' game number, when there is one, sits 4 points above the grid.
    e.Graphics.DrawImage(bm, e.MarginBounds.Left + e.MarginBounds.Width \ 2 - bm.Width \ 2, gridoriginy - bm.Height - 40)
    If SudokuGamegrid1.Game.GameNumber > 0 Then
      Dim gnum As String = "Game #" & SudokuGamegrid1.Game.GameNumber
      Dim f2 As Font = New Font("Verdana", 10)
      Dim v As SizeF = e.Graphics.MeasureString(gnum, f2)
      e.Graphics.DrawString(gnum, f2, Brushes.Black, (e.MarginBounds.Left + e.MarginBounds.Width \ 2) - v.Width \ 2, gridoriginy - v.Height - 4)
      f2.Dispose()
    End If
    ' The whole grid area is filled with the border colour first, so the gaps left between the
    ' cells drawn later show as borders.
    e.Graphics.FillRectangle(b, gridoriginx, gridoriginy, gridwidth, gridheight)
    ' Recentres the cells inside the filled area to take up the spare pixels from the integer
    ' division. In the 76-pixel example the offset is 350 - 345 - 3 = 2; at the fixed 32-pixel
    ' size it is 150 - 147 - 3 = 0.
    gridoriginx += (gridwidth \ 2) - (cellsizewidth * 9 + SudokuGamegrid1.BorderThickness * 2) \ 2 - SudokuGamegrid1.BorderThickness
    gridoriginy += (gridheight \ 2) - (cellsizeheight * 9 + SudokuGamegrid1.BorderThickness * 2) \ 2 - SudokuGamegrid1.BorderThickness

    Dim x, y As Integer
    Dim v2 As SudokuEngine.SudokuSquare
    For x = 0 To 8
      ' With 76-pixel cells and a border of 3, column 3 starts at 228 + 3 + 3 = 234, and column 8
      ' ends at 617 + 76 = 693, inside the 700-pixel area.
      Dim startx As Integer = (x * cellsizewidth) + ((x \ 3) * SudokuGamegrid1.BorderThickness) + SudokuGamegrid1.BorderThickness
      For y = 0 To 8
        Dim starty As Integer = (y * cellsizeheight) + ((y \ 3) * SudokuGamegrid1.BorderThickness) + SudokuGamegrid1.BorderThickness
        b.Color = IIf(_printincolor, SudokuGamegrid1.BackColor, Color.White)
        e.Graphics.FillRectangle(b, gridoriginx + startx, gridoriginy + starty, cellsizewidth, cellsizeheight)
        p.Color = IIf(_printincolor, SudokuGamegrid1.GridColor, Color.Silver)
        e.Graphics.DrawRectangle(p, gridoriginx + startx, gridoriginy + starty, cellsizewidth, cellsizeheight)
        v2 = Me.Game.GameBoard.Square(x, y)
        ' Zero means an empty square, which gets no text. Locked squares are drawn as givens and
        ' the rest in pen colours, each centred in its cell by its measured size.
        If v2.Value > 0 Then
          If v2.Locked Then
            b.Color = IIf(_printincolor, SudokuGamegrid1.GivenColor, Color.Black)
          Else
            b.Color = IIf(_printincolor, SudokuGamegrid1.PenColor, Color.DarkGray)
          End If
          Dim textsize As SizeF = e.Graphics.MeasureString(v2.Value, f)
          Dim textleft As Integer = gridoriginx + startx + (cellsizewidth \ 2) - textsize.Width \ 2
          Dim texttop As Integer = gridoriginy + starty + (cellsizeheight \ 2) - textsize.Height \ 2
          e.Graphics.DrawString(v2.Value, f, b, textleft, texttop)
        End If
      Next
    Next
    Dim taglink As String = "http://www.sudokuhome.example/sudoku.php"
    Dim f2p As Font = New Font("Verdana", 10)
    Dim v3 As SizeF = e.Graphics.MeasureString(taglink, f2p)
    ' The footer is placed relative to gridoriginy after the recentring shift, 10 points below the
    ' grid.
    e.Graphics.DrawString(taglink, f2p, Brushes.Black, (e.MarginBounds.Left + e.MarginBounds.Width \ 2) - v3.Width \ 2, gridoriginy + gridheight + 10)

    ' Only one page is ever produced; the brush, pen, bitmap and both fonts made in this handler
    ' are disposed on every call.
    e.HasMorePages = False
    b.Dispose()
    p.Dispose()
    bm.Dispose()
    f.Dispose()
    f2p.Dispose()
  End Sub

#End Region

End Class
