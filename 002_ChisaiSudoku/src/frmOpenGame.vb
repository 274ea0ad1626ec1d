''' <summary>
''' Dialog that reads a game number: OK parses the text box and accepts it only when it is at least
''' 1, otherwise warning and leaving the dialog open.
''' </summary>
Public Class frmOpenGame

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmOpenGame_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblRange.Text = "Enter a value between 1 and " & Integer.MaxValue & "."
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim gameNumberInt As Integer
        Try
            ' Parse throws on empty text, non-numeric text or values beyond Integer.MaxValue, so
            ' all of these land in the handler below.
            gameNumberInt = Integer.Parse(txtGameNumber.Text, Globalization.NumberStyles.Integer)
        Catch ex As Exception
            MessageBox.Show("Invalid number. Value must be between 1 and " & Integer.MaxValue & ".", "Chisai Sudoku")
            Me.ActiveControl = txtGameNumber
            Exit Sub
        End Try

        ' Zero and negatives such as "-5" parse without error, so they are rejected here.
        If (gameNumberInt <= 0) Then
            MessageBox.Show("Game numbers must be a value between 1 and " & Integer.MaxValue & ".", "Chisai Sudoku")
        Else
            ' Setting DialogResult closes a form shown with ShowDialog and returns OK to the
            ' caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
End Class
