Imports System.Drawing.Printing

<Collection("Windows")>
Public Class PrintTests
    Inherits MainFormTest

    ''' <summary>
    ''' Returns a handler that sets the colour and scaling boxes in the print options dialog and
    ''' confirms it.
    ''' </summary>
    Private Shared Function Options(ByVal inColor As Boolean, ByVal scale As Boolean) As Action(Of Form)
        Return Sub(d)
                   Dim p As frmPrintOptions = CType(d, frmPrintOptions)
                   p.cbPrintInColor.Checked = inColor
                   p.cbScaleToPage.Checked = scale
                   p.btnOK.PerformClick()
               End Sub
    End Function

    ''' <summary>Previews with these options through the menu, then renders the page again.</summary>
    Private Function Page(ByVal inColor As Boolean, ByVal scale As Boolean) As Bitmap
        ' Two windows are answered: the options dialog and then a second window closed with OK.
        ' The page is then printed again into a PreviewPrintController, so its single page image
        ' can be inspected.
        Dim seen As List(Of String) = Answering(Sub() f.mnuPrintPreview.PerformClick(), Options(inColor, scale), Reply(DialogResult.OK))
        Assert.Equal(2, seen.Count)
        Dim controller As New PreviewPrintController
        f.pdPrintBoard.PrintController = controller
        f.pdPrintBoard.Print()
        Return New Bitmap(controller.GetPreviewPageInfo().Single().Image)
    End Function

    ''' <summary>The width of the area painted in this colour.</summary>
    Private Shared Function Extent(ByVal page As Bitmap, ByVal c As Color) As Integer
        ' Samples every second pixel in each direction. left starts past the right edge and right
        ' at -1, so when no pixel matches, the result is clamped to 0.
        Dim left As Integer = page.Width, right As Integer = -1
        For x As Integer = 0 To page.Width - 1 Step 2
            For y As Integer = 0 To page.Height - 1 Step 2
                If page.GetPixel(x, y).ToArgb = c.ToArgb Then
                    left = Math.Min(left, x)
                    right = Math.Max(right, x)
                End If
            Next
        Next
        Return Math.Max(right - left, 0)
    End Function

    <Fact>
    Public Sub PreviewRendersTheBoardInColourOrGreyScaledOrNot()
        Generate(f, Sub() f.mnuNewGame.PerformClick())
        f.SudokuGamegrid1.BorderColor = Color.Lime
        Dim colourScaled As Bitmap = Page(True, True)
        Dim greyFixed As Bitmap = Page(False, False)
        ' In grey, the lime border must not appear at all. Scaled to the page, the colour board is
        ' more than 1.5 times as wide as the unscaled grey one, whose Gray area spans 250 to 320
        ' pixels.
        Assert.Equal(0, Extent(greyFixed, Color.Lime))
        Assert.True(Extent(colourScaled, Color.Lime) > Extent(greyFixed, Color.Gray) * 1.5)
        Assert.InRange(Extent(greyFixed, Color.Gray), 250, 320)
        Assert.True(Extent(greyFixed, Color.Black) > 0)

        ' Cancelling the options dialog ends the command, so only one window is seen.
        Dim cancelled As List(Of String) = Answering(Sub() f.mnuPrintPreview.PerformClick(), Reply(DialogResult.Cancel), Reply(DialogResult.OK))
        Assert.Equal(1, cancelled.Count)
    End Sub

    <Fact>
    Public Sub PrintPutsAPdfInTheCupsPdfFolder()
        Dim folder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")
        ' Counts the PDFs in the PDF folder before printing, then waits up to 60 seconds for a new
        ' one to appear.
        Dim before As Integer = If(IO.Directory.Exists(folder), IO.Directory.GetFiles(folder, "*.pdf").Length, 0)
        Generate(f, Sub() f.mnuNewGame.PerformClick())
        Answering(Sub() f.mnuPrint.PerformClick(), Options(False, True), AddressOf AcceptFile)
        WaitFor(Function() IO.Directory.Exists(folder) AndAlso IO.Directory.GetFiles(folder, "*.pdf").Length > before, 60)
    End Sub
End Class
