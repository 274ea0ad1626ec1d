' Draws a 9x9 Sudoku board from a SudokuGame and lets the player edit it by keyboard, mouse and
' context menu. SizeChanged works out the square size and both fonts from the control's size.
' OnPaint then draws the nine 3x3 nonets, a banner whenever play is not running, and cross-hatch
' lines for one chosen digit. The input handlers move the selected square, and digit entries go
' through SetSelected, which writes either a value or a pencil mark and raises SquareChanged and
' BoardChanged. Most property setters call Refresh so a change shows at once, and the board stays
' Nothing until a game is assigned.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports SudokuEngine
Imports System.Runtime.InteropServices
Imports System.IO
Public Class SudokuGamegrid
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Colour for a player's value that the square reports as not correct; DrawNonet uses it only
    ''' while ShowIncorrect is on.
    ''' </summary>
    Private _badvaluecolor As Color
    ''' <summary>
    ''' OnPaintBackground fills the whole control with this colour, so it shows in the gaps between
    ''' squares and nonets.
    ''' </summary>
    Private _bordercolor As Color
    ''' <summary>
    ''' Width in pixels of each gap at the board's edges and between nonets; four gaps span the
    ''' board, which SizeChanged subtracts before dividing by nine.
    ''' </summary>
    Private _borderthickness As Integer
    Private _crosshatchcolor As Color
    ''' <summary>
    ''' Digit whose cross-hatch lines are drawn; 0 turns the overlay off.
    ''' </summary>
    Private _crosshatchnumber As Integer
    ''' <summary>
    ''' When set, the key and mouse handlers return at once, so the board can be shown but not
    ''' edited from this control.
    ''' </summary>
    Private _displayonly As Boolean
    Private _game As SudokuGame
    Private _givencolor As Color
    Private _gridcolor As Color
    Private _hilightcolor As Color
    Private _pencolor As Color
    Private _penfont As Font
    Private _pencilcolor As Color
    Private _pencilcursor As Cursor
    Private _pencilfont As Font
    ''' <summary>
    ''' True writes final values; False toggles pencil marks. It also picks the cursor.
    ''' </summary>
    Private _penmode As Boolean
    Private _showincorrect As Boolean
    ''' <summary>
    ''' X is the column and Y the row, each 0 to 8; the arrow keys wrap around the edges.
    ''' </summary>
    Private _selectedsquare As Point
    ''' <summary>
    ''' Pixel size of one square, recomputed on every resize; all drawing and mouse hit testing
    ''' build on these two values.
    ''' </summary>
    Private _squarewidth As Integer
    Private _squareheight As Integer
    ''' <summary>
    ''' Only Playing allows edits and shows the highlight and the cross-hatch; every other status
    ''' puts a banner over the board.
    ''' </summary>
    Private _status As GameStatus

    <CategoryAttribute("Appearance")> Public Property BadValueColor() As Color
        Get
            Return _badvaluecolor
        End Get
        Set(ByVal Value As Color)
            _badvaluecolor = Value
            Me.Refresh()
        End Set

    End Property
    Public Property BorderColor() As Color
        Get
            Return _bordercolor
        End Get
        Set(ByVal Value As Color)
            _bordercolor = Value
            Me.Refresh()
        End Set
    End Property
    <CategoryAttribute("Appearance")> Public Property BorderThickness() As Integer
        Get
            Return _borderthickness
        End Get
        Set(ByVal Value As Integer)
            _borderthickness = Value
            Me.Refresh()
        End Set
    End Property

    Public Event BoardChanged(ByVal sender As Object, ByVal e As EventArgs)
    <CategoryAttribute("Appearance")> Public Property CrossHatchColor() As Color
        Get
            Return _crosshatchcolor
        End Get
        Set(ByVal Value As Color)
            _crosshatchcolor = Value
            Me.Refresh()
        End Set
    End Property
    Public Property CrossHatchNumber() As Integer
        Get
            Return _crosshatchnumber
        End Get
        Set(ByVal Value As Integer)
            ' The event fires only on a real change, so setting the same digit twice raises it
            ' once.
            If Value <> _crosshatchnumber Then
                _crosshatchnumber = Value
                Me.Refresh()
                RaiseEvent CrossHatchValueChanged(Me, EventArgs.Empty)
            Else
                _crosshatchnumber = Value
            End If
        End Set
    End Property
    Public Event CrossHatchValueChanged(ByVal sender As Object, ByVal e As EventArgs)
    <CategoryAttribute("Appearance")> Public Property DisplayOnly() As Boolean
        Get
            Return _displayonly
        End Get
        Set(ByVal Value As Boolean)
            _displayonly = Value
        End Set
    End Property
    ''' <summary>
    ''' Assigning a game repaints at once; with Nothing, DrawNonet finds no board and leaves the
    ''' squares empty.
    ''' </summary>
    Public Property Game() As SudokuGame
        Get
            Return _game
        End Get
        Set(ByVal Value As SudokuGame)
            _game = Value
            Me.Refresh()
        End Set
    End Property
    ''' <summary>
    ''' Returns Nothing while no game is set, so callers test one value instead of the game and its
    ''' board.
    ''' </summary>
    Private ReadOnly Property Gameboard() As SudokuGameboard
        Get
            If _game Is Nothing Then
                Return Nothing
            Else
                Return _game.GameBoard
            End If
        End Get
    End Property
    <CategoryAttribute("Appearance")> Public Property GivenColor() As Color
        Get
            Return _givencolor
        End Get
        Set(ByVal Value As Color)
            _givencolor = Value
            Me.Refresh()
        End Set
    End Property
    <CategoryAttribute("Appearance")> Public Property GridColor() As Color
        Get
            Return _gridcolor
        End Get
        Set(ByVal Value As Color)
            _gridcolor = Value
            Me.Refresh()
        End Set
    End Property
    <CategoryAttribute("Appearance")> Public Property HilightColor() As Color
        Get
            Return _hilightcolor
        End Get
        Set(ByVal Value As Color)

            _hilightcolor = Value
            Me.Refresh()
        End Set
    End Property
    <CategoryAttribute("Appearance")> Public Property PencilColor() As Color
        Get
            Return _pencilcolor
        End Get
        Set(ByVal Value As Color)
            _pencilcolor = Value
            Me.Refresh()
        End Set
    End Property
    <CategoryAttribute("Appearance")> Public Property PenColor() As Color
        Get
            Return _pencolor
        End Get
        Set(ByVal Value As Color)
            _pencolor = Value
            Me.Refresh()
        End Set
    End Property
    Public Property PenMode() As Boolean
        Get
            Return _penmode
        End Get
        Set(ByVal Value As Boolean)
            _penmode = Value
            ' Pen mode uses the default cursor and pencil mode uses the cursor built in Load;
            ' before Load runs, _pencilcursor is Nothing.
            If Value = True Then
                Me.Cursor = Cursors.Default
            Else
                Me.Cursor = _pencilcursor
            End If
        End Set
    End Property
    Public Property SelectedSquare() As Point
        Get
            Return _selectedsquare
        End Get
        Set(ByVal Value As Point)
            _selectedsquare = Value
            Me.Refresh()
        End Set
    End Property
    Public Property ShowIncorrect() As Boolean
        Get
            Return _showincorrect
        End Get
        Set(ByVal v As Boolean)
            _showincorrect = v
            Me.Refresh()
        End Set
    End Property
    ''' <summary>
    ''' Carries the column, the row and the digit written; 0 means the square or its marks were
    ''' cleared.
    ''' </summary>
    Public Event SquareChanged(ByVal x As Integer, ByVal y As Integer, ByVal value As Integer)
    Public Event StatusChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Property Status() As GameStatus
        Get
            Return _status
        End Get
        Set(ByVal s As GameStatus)
            ' Refresh paints before the event is raised, so handlers run after the banner for the
            ' new status is on screen.
            _status = s
            Me.Refresh()
            RaiseEvent StatusChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        ' SizeChanged disposes the old fonts, so both exist before InitializeComponent sizes the
        ' control.
        _penfont = New Font("Arial", 8)
        _pencilfont = New Font("Arial", 4)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The user32 function reads a cursor file and returns its handle, which Load then places into
    ''' the pencil cursor.
    ''' </summary>
    <DllImport("user32.dll")> _
    Private Shared Function LoadCursorFromFile(ByVal fileName As String) As IntPtr

    End Function

    ''' <summary>
    ''' Drawing is clipped to the area being repainted. The nonets come first, and the banner and
    ''' cross-hatch are drawn over them.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        e.Graphics.SetClip(e.ClipRectangle)

        For x As Integer = 0 To 2
            For y As Integer = 0 To 2
                Me.DrawNonet(x, y, e.Graphics)
            Next
        Next

        ' The banner is centred by halving both sizes. For example, with a control 300 wide and
        ' text measured 200 wide, the box starts at 150 - 100 = 50. It gets a white fill, red text
        ' and a black frame.
        If Not Status = GameStatus.Playing Then
            Dim cfont As Font = New Font("Comic Sans MS", 36, FontStyle.Bold, GraphicsUnit.Point)

            Dim s As String
            Select Case Status
                Case GameStatus.Generating
                    s = "Generating..."
                Case GameStatus.Paused
                    s = "Paused"
                Case GameStatus.Won
                    s = "Congratulations!"
                Case GameStatus.GameOver
                    s = ""
            End Select
            Dim sz As SizeF = e.Graphics.MeasureString(s, cfont)
            e.Graphics.FillRectangle(Brushes.White, New RectangleF(CSng(Me.Width \ 2 - sz.Width \ 2), CSng(Me.Height \ 2 - sz.Height \ 2), sz.Width, sz.Height))
            e.Graphics.DrawString(s, cfont, Brushes.Red, CSng(Me.Width \ 2 - sz.Width \ 2), CSng(Me.Height \ 2 - sz.Height \ 2))
            e.Graphics.DrawRectangle(Pens.Black, New Rectangle(CInt(Me.Width \ 2 - sz.Width \ 2), CInt(Me.Height \ 2 - sz.Height \ 2), CInt(sz.Width), CInt(sz.Height)))
            cfont.Dispose()
        End If
        ' The cross-hatch needs active play and a chosen digit. It is skipped in the designer,
        ' where no game is loaded.
        If (Status = GameStatus.Playing) AndAlso CrossHatchNumber > 0 AndAlso Not Me.DesignMode Then
            DrawCrossHatch(e.Graphics)
        End If

        e.Graphics.ResetClip()
    End Sub
    ''' <summary>
    ''' For each square that holds CrossHatchNumber, draws arrow-tipped lines from it toward the
    ''' board's edges. The pen is one ninth of the larger square side thick, so a 30-pixel square
    ''' gives a 3-pixel pen.
    ''' </summary>
    Private Sub DrawCrossHatch(ByVal g As Graphics)

        Dim p As Pen = New Pen(Me.CrossHatchColor, CSng(System.Math.Max(_squarewidth, _squareheight) \ 9))
        p.Alignment = PenAlignment.Center
        p.EndCap = LineCap.ArrowAnchor

        For x As Integer = 0 To 8
            Dim qx As Integer = x \ 3
            ' Left pixel of column x: the whole nonets before it, one gap per nonet plus the
            ' leading gap, then the squares before it inside its nonet. With width 30 and gap 2,
            ' column 4 gives qx 1 and 90 + 2 + 2 + 30 = 124.
            Dim sx As Integer = qx * (3 * _squarewidth) + qx * BorderThickness + BorderThickness + (x Mod 3) * _squarewidth

            For y As Integer = 0 To 8
                If Gameboard.Square(x, y).Value = CrossHatchNumber Then
                    Dim qy As Integer = y \ 3
                    Dim sy As Integer = qy * (3 * _squareheight) + qy * BorderThickness + BorderThickness + (y Mod 3) * _squareheight

                    ' The left line is skipped when both nonets to the left already hold the
                    ' digit. For qx 1, Max(qx - 2, 0) is 0, the same nonet as qx - 1, so only that
                    ' one nonet is tested. The right, up and down checks below mirror this with
                    ' Min and Max clamped to 0 and 2.
                    If qx > 0 AndAlso x > 0 AndAlso Not (Me.Gameboard.Nonet(qx - 1, qy).Contains(CrossHatchNumber) And Gameboard.Nonet(System.Math.Max(qx - 2, 0), qy).Contains(CrossHatchNumber)) Then
                        g.DrawLine(p, sx, sy + _squareheight \ 2, BorderThickness, sy + _squareheight \ 2)
                    End If
                    If qx < 2 AndAlso x < 8 AndAlso Not (Gameboard.Nonet(qx + 1, qy).Contains(CrossHatchNumber) And Gameboard.Nonet(System.Math.Min(qx + 2, 2), qy).Contains(CrossHatchNumber)) Then
                        ' The line runs to the board's far edge, nine squares plus four gaps from
                        ' the left.
                        g.DrawLine(p, sx + _squarewidth, sy + _squareheight \ 2, 9 * _squarewidth + 4 * BorderThickness, sy + _squareheight \ 2)
                    End If
                    ' The vertical lines run from the square's top or bottom edge, through its
                    ' centre column, to the top or bottom border.
                    If qy > 0 AndAlso y > 0 AndAlso Not (Gameboard.Nonet(qx, qy - 1).Contains(CrossHatchNumber) And Gameboard.Nonet(qx, System.Math.Max(qy - 2, 0)).Contains(CrossHatchNumber)) Then
                        g.DrawLine(p, sx + _squarewidth \ 2, sy, sx + _squarewidth \ 2, BorderThickness)
                    End If
                    If qy < 2 AndAlso y < 8 AndAlso Not (Gameboard.Nonet(qx, qy + 1).Contains(CrossHatchNumber) And Gameboard.Nonet(qx, System.Math.Min(qy + 2, 2)).Contains(CrossHatchNumber)) Then
                        g.DrawLine(p, sx + _squarewidth \ 2, sy + _squareheight, sx + _squarewidth \ 2, 9 * _squareheight + 4 * BorderThickness)
                    End If
                End If
            Next
        Next
        p.Dispose()
    End Sub
    ''' <summary>
    ''' Draws nonet (x, y) of the 3x3 nonet grid. hOffset and vOffset centre the board in the
    ''' control. With Width 300 and gap 2, squares are 32 wide and hOffset is 150 - 146 - 2 = 2, so
    ''' the first column starts at pixel 4.
    ''' </summary>
    Private Sub DrawNonet(ByVal x As Integer, ByVal y As Integer, ByVal g As Graphics)
        Dim hOffset As Integer = Me.Width \ 2 - ((_squarewidth * 9) + BorderThickness * 2) \ 2 - BorderThickness
        Dim vOffset As Integer = Me.Height \ 2 - ((_squareheight * 9) + BorderThickness * 2) \ 2 - BorderThickness
        Dim sx, sy As Integer
        Dim cx As Integer = x * (3 * _squarewidth) + x * BorderThickness + BorderThickness + hOffset
        Dim cy As Integer
        Dim t As SudokuSquare
        Dim x1 As Integer
        ' The outer loop steps through columns and the inner loop through rows. cy restarts for
        ' each column, and cx moves one square right after each column.
        For x1 = 0 To 2
            cy = y * (3 * _squareheight) + y * BorderThickness + BorderThickness + vOffset
            Dim y1 As Integer
            For y1 = 0 To 2
                Dim b As SolidBrush
                ' Only the selected square during play gets the highlight; all others are filled
                ' with BackColor.
                If Me._selectedsquare.Equals(New Point((x * 3) + x1, (y * 3) + y1)) And Me.Status = GameStatus.Playing Then
                    b = New SolidBrush(Me.HilightColor)
                Else
                    b = New SolidBrush(Me.BackColor)
                End If
                g.FillRectangle(b, New RectangleF(CSng(cx), CSng(cy), CSng(_squarewidth), CSng(_squareheight)))
                b.Dispose()

                ' Values and marks show in Playing, Won and GameOver. In Generating and Paused the
                ' squares stay blank under the banner.
                If (Me.Status = GameStatus.Playing Or Me.Status = GameStatus.Won Or Me.Status = GameStatus.GameOver) _
                 AndAlso Not Me.Gameboard Is Nothing Then
                    t = Me.Gameboard.Square((x * 3) + x1, (y * 3) + y1)
                    Dim sz As SizeF = g.MeasureString(CStr(t.Value), _penfont)
                    ' A value above 0 is drawn as a single digit; an empty square shows its pencil
                    ' marks instead.
                    If Me.Gameboard.Square(x * 3 + x1, y * 3 + y1).Value > 0 Then
                        Dim br As Brush
                        ' Given squares win over every other colour; a wrong player value is
                        ' marked only when ShowIncorrect is on, otherwise the pen colour is used.
                        If t.Locked Then
                            br = New SolidBrush(GivenColor)
                        ElseIf (Not t.Correct) And ShowIncorrect Then
                            br = New SolidBrush(BadValueColor)
                        Else
                            br = New SolidBrush(PenColor)
                        End If

                        ' The digit is centred by halving the square and the measured text, using
                        ' floating division.
                        g.DrawString(CStr(t.Value), _penfont, br, CSng(cx + ((_squarewidth / 2) - (sz.Width / 2))), CSng(cy + ((_squareheight / 2) - (sz.Height / 2))))
                        br.Dispose()
                    Else
                        Dim br As Brush = New SolidBrush(PencilColor)
                        Dim x2 As Integer
                        For Each x2 In t.Possibilities
                            sz = g.MeasureString(CStr(x2), _pencilfont)
                            ' Each mark sits in a 3x3 grid inside the square, inset 1 pixel. Digit
                            ' d goes to column (d - 1) Mod 3 and row (d - 1) \ 3, so 5 lands in
                            ' the centre and 7 in the bottom-left.
                            sx = cx + (_squarewidth \ 3) * ((x2 - 1) Mod 3) + 1
                            sy = cy + (_squareheight \ 3) * ((x2 - 1) \ 3) + 1
                            g.DrawString(CStr(x2), _pencilfont, br, CSng(sx), CSng(sy))
                        Next
                        br.Dispose()

                    End If
                End If
                ' The grid outline is drawn after the contents so it stays on top of the fill and
                ' the digits.
                Dim p As Pen = New Pen(GridColor)
                g.DrawRectangle(p, New Rectangle(cx, cy, _squarewidth, _squareheight))
                p.Dispose()
                cy += _squareheight
            Next
            cx += _squarewidth
        Next
    End Sub

    ''' <summary>
    ''' Filling with BorderColor instead of BackColor is what turns the unpainted gaps between
    ''' squares into visible borders.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim b As SolidBrush = New SolidBrush(Me.BorderColor)
        e.Graphics.FillRectangle(b, e.ClipRectangle)
        b.Dispose()
    End Sub

    Private Sub SudokuGamegrid_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' The gaps are subtracted first, then the rest is split nine ways. For example, height 300
        ' and gap 2 give (300 - 8) \ 9 = 32. The pen font becomes 28 points and the pencil font 28
        ' \ 3 = 9, with 4 points as the floor for both.
        _squarewidth = (Me.Width - BorderThickness * 4) \ 9
        _squareheight = (Me.Height - BorderThickness * 4) \ 9
        Me._penfont.Dispose()
        Me._penfont = New Font("Arial", CSng(System.Math.Max(_squareheight - 4, 4)), GraphicsUnit.Point)
        _pencilfont.Dispose()
        Me._pencilfont = New Font("Arial", CSng(System.Math.Max((_squareheight - 4) \ 3, 4)), GraphicsUnit.Point)
        Me.Refresh()
    End Sub

#Region "Input"
    ''' <summary>
    ''' Arrow keys move the selection and wrap around. Digits come from both the top row and the
    ''' keypad. Backspace and Delete send 0, which clears the value in pen mode or all marks in
    ''' pencil mode.
    ''' </summary>
    Private Sub SudokuGamegrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If DisplayOnly Then Return
        Select Case e.KeyCode
            Case Keys.Left
                _selectedsquare.X -= 1
                If _selectedsquare.X = -1 Then _selectedsquare.X = 8
                e.Handled = True
            Case Keys.Down
                _selectedsquare.Y += 1
                If _selectedsquare.Y = 9 Then _selectedsquare.Y = 0
                e.Handled = True
            Case Keys.Right
                _selectedsquare.X += 1
                If _selectedsquare.X = 9 Then _selectedsquare.X = 0
                e.Handled = True
            Case Keys.Up
                _selectedsquare.Y -= 1
                If _selectedsquare.Y = -1 Then _selectedsquare.Y = 8
                e.Handled = True
            ' The digit is the key code's offset from NumPad0, so NumPad7 gives 7. Holding Ctrl
            ' flips PenMode around this single write and then restores it, so the other mode
            ' applies once; the cursor flips with it.
            Case Keys.NumPad1 To Keys.NumPad9
                If e.Control Then
                    Me.PenMode = Not Me.PenMode
                    Me.SetSelected(e.KeyCode - Keys.NumPad0)
                    Me.PenMode = Not Me.PenMode
                Else
                    Me.SetSelected(e.KeyCode - Keys.NumPad0)
                End If
                e.Handled = True
            Case Keys.D1 To Keys.D9
                If e.Control Then
                    Me.PenMode = Not Me.PenMode
                    Me.SetSelected(e.KeyCode - Keys.D0)
                    Me.PenMode = Not Me.PenMode
                Else
                    Me.SetSelected(e.KeyCode - Keys.D0)

                End If
                e.Handled = True
            Case Keys.Back, Keys.Delete
                Me.SetSelected(0)
                e.Handled = True
        End Select
        ' The board is repainted only when the key was used, so other keys pass through untouched.
        If e.Handled Then Me.Refresh()
    End Sub
    ''' <summary>
    ''' Arrow keys would normally move focus to the next control; reporting them as input keys sends
    ''' them to KeyDown instead.
    ''' </summary>
    Protected Overloads Overrides Function IsInputKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case Keys.Left, Keys.Down, Keys.Right, Keys.Up
                Return True
            Case Else
                Return MyBase.IsInputKey(keyData)

        End Select
    End Function

    Private Sub SudokuGamegrid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If DisplayOnly Then Return
        ' Each axis is tested against three nonet bands that are separated by gaps. A click in a
        ' gap or outside the bands leaves that coordinate unchanged. For example, with gap 2 and
        ' width 32, X 110 falls in the second band (100 to 196), giving (110 - 100) \ 32 + 3 =
        ' column 3.
        If (e.X > BorderThickness) AndAlso (e.X < BorderThickness + (_squarewidth * 3)) Then
            _selectedsquare.X = System.Math.Min((e.X - BorderThickness) \ _squarewidth, 8)
        ElseIf (e.X > BorderThickness * 2 + (_squarewidth * 3)) AndAlso (e.X < BorderThickness * 2 + (_squarewidth * 6)) Then
            _selectedsquare.X = System.Math.Min((e.X - (BorderThickness * 2 + (_squarewidth * 3))) \ _squarewidth, 8) + 3
        ElseIf (e.X > BorderThickness * 3 + (_squarewidth * 6)) AndAlso (e.X < BorderThickness * 3 + (_squarewidth * 9)) Then
            _selectedsquare.X = System.Math.Min((e.X - (BorderThickness * 3 + (_squarewidth * 6))) \ _squarewidth, 8) + 6
        End If

        If (e.Y > BorderThickness) AndAlso (e.Y < BorderThickness + (_squareheight * 3)) Then
            _selectedsquare.Y = System.Math.Min((e.Y - BorderThickness) \ _squareheight, 8)
        ElseIf (e.Y > BorderThickness * 2 + (_squareheight * 3)) AndAlso (e.Y < BorderThickness * 2 + (_squareheight * 6)) Then
            _selectedsquare.Y = System.Math.Min((e.Y - (BorderThickness * 2 + (_squareheight * 3))) \ _squareheight, 8) + 3
        ElseIf (e.Y > BorderThickness * 3 + (_squareheight * 6)) AndAlso (e.Y < BorderThickness * 3 + (_squareheight * 9)) Then
            _selectedsquare.Y = System.Math.Min((e.Y - (BorderThickness * 3 + (_squareheight * 6))) \ _squareheight, 8) + 6
        End If
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Locked squares and any status other than Playing are left alone. Pen mode clears the marks
    ''' and writes the value, where 0 empties the square. Pencil mode treats 0 as clearing every
    ''' mark and otherwise toggles that digit's mark. The repaint and both events follow any
    ''' accepted change.
    ''' </summary>
    Public Sub SetSelected(ByVal Value As Integer)
        If Not Gameboard Is Nothing Then
            Dim s As SudokuSquare = Gameboard.Square(_selectedsquare.X, _selectedsquare.Y)
            If s.Locked Then Return
            If Not Status = GameStatus.Playing Then Return
            If PenMode Then
                s.Possibilities.Clear()
                s.Value = Value
                ' A win is declared only when the board reports GameOver and the game's GameNumber
                ' is above 0.
                If Gameboard.GameOver And Game.GameNumber > 0 Then
                    Me.Status = GameStatus.Won
                End If
            Else
                If Value = 0 Then
                    s.Possibilities.Clear()
                ElseIf Not s.Possibilities.Contains(Value) Then
                    s.Possibilities.Add(Value)

                Else
                    s.Possibilities.Remove(Value)
                End If

            End If
            Me.Refresh()
            RaiseEvent SquareChanged(_selectedsquare.X, _selectedsquare.Y, Value)
            RaiseEvent BoardChanged(Me, EventArgs.Empty)
        End If
    End Sub
#End Region


#Region "Context Menus"
    ''' <summary>
    ''' Enables the items that make sense for the selected square. Each numbered submenu item's
    ''' MergeOrder holds its digit, and the check marks are set from that digit.
    ''' </summary>
    Private Sub mnuContext_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuContext.Popup
        If Not Gameboard Is Nothing Then
            Dim s As SudokuSquare = Gameboard.Square(Me.SelectedSquare.X, Me.SelectedSquare.Y)
            Dim mnu As MenuItem
            Me.mnuMarkAs.Enabled = Not s.Locked
            Me.mnuPencilAs.Enabled = Not s.Locked
            Me.mnuCrossHatch.Enabled = s.Value > 0
            Me.mnuRemoveCrossHatch.Enabled = CrossHatchNumber > 0
            Me.mnuClearCell.Enabled = Not s.Locked
            If Not s.Locked Then
                For Each mnu In Me.mnuMarkAs.MenuItems
                    mnu.Checked = s.Value = mnu.MergeOrder
                Next
                Dim mnu2 As MenuItem
                For Each mnu2 In Me.mnuPencilAs.MenuItems
                    mnu2.Checked = s.Possibilities(mnu2.MergeOrder)
                Next
            End If
            ' IIf leaves the digit off the caption when the square is empty.
            Me.mnuCrossHatch.Text = "Cross &Hatch " & IIf(s.Value > 0, s.Value, "")
        End If
    End Sub

    Private Sub mnuMarkAsNumber_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMark7.Click, mnuMark6.Click, mnuMark5.Click, mnuMark4.Click, mnuMark3.Click, mnuMark2.Click, mnuMark9.Click, mnuMark8.Click, mnuMark1.Click
        'mark this square as that number
        If Not Gameboard Is Nothing Then
            Dim mnu As MenuItem = CType(sender, MenuItem)
            ' MergeOrder supplies the digit. SetSelected applies the current PenMode, so the digit
            ' becomes a value only in pen mode.
            Me.SetSelected(mnu.MergeOrder)
            Me.Refresh()
        End If
    End Sub

    Private Sub mnuPencilAsNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPencil9.Click, mnuPencil8.Click, mnuPencil7.Click, mnuPencil6.Click, mnuPencil5.Click, mnuPencil4.Click, mnuPencil3.Click, mnuPencil2.Click, mnuPencil1.Click
        If Not Gameboard Is Nothing Then
            Dim cSquare As SudokuSquare = Gameboard.Square(Me.SelectedSquare.X, Me.SelectedSquare.Y)
            Dim mnu As MenuItem = CType(sender, MenuItem)
            ' A value in the square is cleared first, so the toggle below acts on whatever state that
            ' leaves; the marks of an empty square stay.
            If cSquare.Value > 0 Then Me.SetSelected(0)
            ' The mark is toggled directly, not through SetSelected, so no lock or status check
            ' runs here and neither SquareChanged nor BoardChanged is raised. Popup disables this
            ' menu for locked squares.
            cSquare.Possibilities(mnu.MergeOrder) = Not cSquare.Possibilities(mnu.MergeOrder)
            Me.Refresh()
        End If
    End Sub

    Private Sub mnuCrossHatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCrossHatch.Click
        If Not Gameboard Is Nothing Then
            Dim cSquare As SudokuSquare = Gameboard.Square(Me.SelectedSquare.X, Me.SelectedSquare.Y)
            ' The selected square's digit becomes the cross-hatch digit; Popup enables this item
            ' only when that digit is above 0.
            Me.CrossHatchNumber = cSquare.Value
            Me.Refresh()
        End If
    End Sub

    Private Sub mnuRemoveCrossHatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRemoveCrossHatch.Click
        ' 0 turns the overlay off, and the setter raises CrossHatchValueChanged if a digit was
        ' set.
        Me.CrossHatchNumber = 0
        Me.Refresh()
    End Sub

    Private Sub mnuClearCell_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClearCell.Click
        If Not Gameboard Is Nothing Then
            Dim cSquare As SudokuSquare = Gameboard.Square(Me.SelectedSquare.X, Me.SelectedSquare.Y)
            ' No lock check runs here; Popup disables this item for locked squares. The events
            ' report 0 for the cleared square.
            cSquare.Clear()
            RaiseEvent SquareChanged(_selectedsquare.X, _selectedsquare.Y, 0)
            RaiseEvent BoardChanged(Me, EventArgs.Empty)
            Me.Refresh()
        End If
    End Sub
#End Region

#Region "Initialization"
    Private Sub SudokuGamegrid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' In the designer the cursor is skipped. s is the executable's folder with its trailing
        ' separator, found by cutting the file name off the full path.
        If Me.DesignMode Then Return
        Dim s As String = Application.ExecutablePath.Substring(0, Application.ExecutablePath.Length - Path.GetFileName(Application.ExecutablePath).Length)
        ' The cursor object is built from the Pencil.cur resource stored next to frmMain. The
        ' handle from the file of the same name beside the executable is then written into the
        ' cursor's non-public "handle" field through reflection.
        _pencilcursor = New Cursor(GetType(frmMain), "Pencil.cur")
        Dim ptr As IntPtr = LoadCursorFromFile(s & "Pencil.cur")
        _pencilcursor.GetType().InvokeMember("handle", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.SetField, Nothing, _pencilcursor, New Object() {ptr})


    End Sub

    Public Function ToASCII() As String
        ' Passes straight through to the game, so a game must already be assigned.
        Return _game.ToASCII()
    End Function
    Public Sub FromASCII(ByVal ascii As String)
        ' The game is blanked before the text is read in, so nothing from the previous board
        ' carries over; the repaint then shows the loaded board.
        _game.BlankGame()
        _game.FromASCII(ascii)
        Me.Refresh()
    End Sub
#End Region

End Class
