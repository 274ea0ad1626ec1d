''' <summary>
''' Shows version details and two links, fades itself in on a timer, and closes through a picture
''' box drawn as a close button. The version label is filled on load from the running assembly. The
''' button handlers swap among three embedded images, loaded through frmMain's namespace, so the
''' button looks normal, hovered or pressed.
''' </summary>
Public Class frmAbout

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub tmrFadeIn_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrFadeIn.Tick

        ' Each tick adds a quarter, so a fully transparent form is opaque after four ticks, and
        ' then the timer stops.
        Me.Opacity += 0.25

        If Me.Opacity >= 1.0 Then
            Me.tmrFadeIn.Stop()
        End If

    End Sub

    Private Sub llSite_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llSite.LinkClicked

        ' The shell opens the address in the default browser.
        System.Diagnostics.Process.Start("http://www.ralbero.net")

    End Sub

    Private Sub llEmail_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llEmail.LinkClicked

        ' A mailto link opens the default mail program with the subject already filled in.
        System.Diagnostics.Process.Start("mailto:cylenor@ralbero.net?Subject=Chisai Sudoku")

    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Version.ToString gives all four parts, for example 1.2.0.0.
        Me.lblVersion.Text = "Version " + Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString

    End Sub

    Private Sub pbCloseSplash_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCloseSplash.MouseEnter
        pbCloseSplash.Image = New Bitmap(GetType(frmMain), "xhilight.gif")
    End Sub

    Private Sub pbCloseSplash_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbCloseSplash.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            pbCloseSplash.Image = New Bitmap(GetType(frmMain), "xpush.gif")
        End If
    End Sub

    Private Sub pbCloseSplash_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbCloseSplash.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The bounds test is strict, so X 0 or X equal to Width counts as outside. Dragging
            ' off the button while the left button is held shows it released.
            If e.X > 0 AndAlso e.X < pbCloseSplash.Width AndAlso e.Y > 0 AndAlso e.Y < pbCloseSplash.Height Then
                pbCloseSplash.Image = New Bitmap(GetType(frmMain), "xpush.gif")
            Else
                pbCloseSplash.Image = New Bitmap(GetType(frmMain), "xnormal.gif")
            End If
        End If
    End Sub

    Private Sub pbCloseSplash_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbCloseSplash.MouseUp
        pbCloseSplash.Image = New Bitmap(GetType(frmMain), "xnormal.gif")
    End Sub

    Private Sub pbCloseSplash_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCloseSplash.MouseLeave
        pbCloseSplash.Image = New Bitmap(GetType(frmMain), "xnormal.gif")
    End Sub

    Private Sub pbCloseSplash_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCloseSplash.Click
        Me.Close()
    End Sub

End Class
