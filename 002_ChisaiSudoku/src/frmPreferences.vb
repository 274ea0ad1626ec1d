' Shows a preferences dialog for the Sudoku grid colors, previewed on a sample grid. Each color
' panel in GroupBox1 is named with a three-character prefix followed by a SudokuGamegrid property
' name, and reflection uses that suffix to copy the panel's color onto SampleGrid. Default colors
' sit in each panel's Tag. The constructor loads the stored colors into the panels and the
' preview, and only OK writes them back to Settings.
Imports SudokuEngine

Public Class frmPreferences
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Board that is only used as the preview's game, filled in by the Load handler.
    ''' </summary>
    Private _game As New SudokuGame

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Store the default value for each color setting
        pnlBorderColor.Tag = Color.SteelBlue
        pnlGridColor.Tag = Color.Silver
        pnlHilightColor.Tag = SystemColors.Info
        pnlBackColor.Tag = Color.White
        pnlGivenColor.Tag = Color.Black
        pnlPenColor.Tag = Color.Blue
        pnlPencilColor.Tag = Color.Gray
        pnlCrossHatchColor.Tag = Color.Red
        pnlBadValueColor.Tag = Color.Red
        ' LoadValues needs the Tag defaults assigned above, so it must run after them.
        If Not (Me.DesignMode) Then
            LoadValues()
        End If


    End Sub

    Private Sub frmPreferences_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Setup the sample game
        _game.BlankGame()
        ' Gives the preview a locked square, a square whose Value 2 differs from its CorrectValue
        ' 4, and a square holding pencil possibilities 1, 5 and 9.
        _game.GameBoard.Square(0, 2).Value = 8
        _game.GameBoard.Square(0, 2).CorrectValue = 8
        _game.GameBoard.Square(2, 0).Value = 5
        _game.GameBoard.Square(2, 0).CorrectValue = 5
        _game.GameBoard.Square(0, 1).Value = 1
        _game.GameBoard.Square(0, 1).CorrectValue = 1
        _game.GameBoard.Square(0, 1).Locked = True
        _game.GameBoard.Square(1, 1).Value = 2
        _game.GameBoard.Square(1, 1).CorrectValue = 4
        _game.GameBoard.Square(1, 2).Possibilities.Add(1)
        _game.GameBoard.Square(1, 2).Possibilities.Add(5)
        _game.GameBoard.Square(1, 2).Possibilities.Add(9)
        SampleGrid.Game = _game
        SampleGrid.CrossHatchNumber = 5
    End Sub

    Private Sub LoadValues()
        'Load the color values
        Dim objControl As Control
        Dim objBox As Panel
        For Each objControl In GroupBox1.Controls
            ' This is an exact type test, so a control derived from Panel is skipped.
            If objControl.GetType Is GetType(Panel) Then
                objBox = CType(objControl, Panel)

                'Get the correct property
                Dim objProp As System.Reflection.PropertyInfo = GetType(SudokuGamegrid).GetProperty(objBox.Name.Substring(3))

                'Set the property's value
                objBox.BackColor = Color.FromArgb(CInt(Settings.GetValue(objBox.Name.Substring(3), CType(objControl.Tag, Color).ToArgb)))

                ' Reads the panel color that was just loaded, so the preview matches the panel.
                objProp.SetValue(SampleGrid, objControl.BackColor, Nothing)
            End If
        Next
    End Sub

    Private Sub SaveValues()
        'Store the color choice
        Dim objControl As Control
        For Each objControl In GroupBox1.Controls
            If objControl.GetType Is GetType(Panel) Then
                'Save the setting
                Settings.SetValue(objControl.Name.Substring(3), objControl.BackColor.ToArgb)
            End If
        Next
    End Sub

    Private Sub ColorPanel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlBorderColor.MouseDown, pnlGridColor.MouseDown, pnlHilightColor.MouseDown, pnlBackColor.MouseDown, pnlBadValueColor.MouseDown, pnlCrossHatchColor.MouseDown, pnlGivenColor.MouseDown, pnlPenColor.MouseDown, pnlPencilColor.MouseDown
        ' Only the left button opens the picker, which starts on the panel's current color.
        ' Cancelling leaves both the panel and the preview unchanged.
        If (e.Button = MouseButtons.Left) Then
            Dim objBox As Panel = CType(sender, Panel)
            cdColor.Color = objBox.BackColor
            If cdColor.ShowDialog(Me) = DialogResult.OK Then
                'Get the correct property
                Dim objProp As System.Reflection.PropertyInfo = GetType(SudokuGamegrid).GetProperty(objBox.Name.Substring(3))

                'Set the property's value
                objProp.SetValue(SampleGrid, cdColor.Color, Nothing)

                objBox.BackColor = cdColor.Color
            End If
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Settings are written only here, so closing any other way discards the color changes.
        SaveValues()
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub mnuRestoreDefaultColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRestoreDefaultColor.Click
        'Set the item's color to the default, which is stored in the Tag property
        CType(mnuDefault.SourceControl, Panel).BackColor = CType(CType(mnuDefault.SourceControl, Panel).Tag, Color)

        'Get the correct property
        Dim objProp As System.Reflection.PropertyInfo = GetType(SudokuGamegrid).GetProperty(CType(mnuDefault.SourceControl, Panel).Name.Substring(3))

        'Set the property's value
        objProp.SetValue(SampleGrid, CType(mnuDefault.SourceControl, Panel).BackColor, Nothing)

    End Sub
End Class
