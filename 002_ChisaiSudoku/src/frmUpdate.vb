Imports System.Net

Public Class frmUpdate

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Property Automatic() As Boolean = False
    Public ReadOnly Property Version() As String
        Get
            Return _version
        End Get
    End Property
    Private _version As String
    Public ReadOnly Property URL() As String
        Get
            Return _url
        End Get
    End Property
    Private _url As String

    Private WithEvents wc As New WebClient
    Private Sub frmUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tmrStartCheck.Start()
    End Sub

    Private Sub CheckForUpdates()
        Dim thisversion As System.Version = Reflection.Assembly.GetExecutingAssembly.GetName.Version
        Try
            ' The reply's first line is the version, the second the download address. It comes over
            ' HTTPS, so that no one on the way can change what the download offers.
            Using sr As New System.IO.StreamReader(wc.OpenRead("https://www.ralbero.net/version.php?app=chisaisudoku1"))
                _version = sr.ReadLine
                _url = sr.ReadLine
            End Using
            ' A missing or malformed version throws here and shows the error text.
            Dim updateversion As New System.Version(_version)
            ' Only a strictly newer version offers the download; an equal one counts as up to
            ' date.
            If updateversion.CompareTo(thisversion) > 0 Then
                lblStatus.Text = "Version " & updateversion.ToString & " is now available. Would you like to download it?"
                btnOK.Visible = True
            Else
                lblStatus.Text = "Your version is up-to-date."
            End If
        Catch ex As Exception
            lblStatus.Text = "An error occurred while getting the latest version"
            btnCancel.Visible = True
            btnCancel.Text = "Close"
        End Try
    End Sub

    Private Sub tmrStartCheck_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrStartCheck.Tick
        ' Stopping first keeps the check to one run; the 500 ms delay lets the form appear before
        ' the blocking download.
        tmrStartCheck.Stop()
        CheckForUpdates()
    End Sub

End Class
