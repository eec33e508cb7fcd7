Imports System.Drawing.Printing
''' <summary>
''' Shows sample text and prints it page by page; mCharsPrinted carries the next character position
''' from one PrintPage call to the next.
''' </summary>
Public Class Form1
    Dim mCharsPrinted As Integer
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.RichTextBox1.Text = "Programmers have undergone a major change in many years of programming various machines. For example, what could take days to create an application in other programming languages like C, C++ could be done in hours with Visual Basic. Visual Basic provides many interesting sets of tools to aid us in building exciting applications. Visual Basic provides these tools to make our life far more easier because all the real hard code is already written for us."
    End Sub
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        ' display print dialog 
        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            MVRunning = True
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem.Click
        ' Display print preview of current format
        Dim ex As Exception

        Try
            PrintPreviewDialog1.ShowDialog()

        Catch ex
            ' A failure while building the preview is shown in a message box instead of ending the
            ' program.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub SetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetupToolStripMenuItem.Click
        ' Display page setup dialog
        Dim ex As Exception

        With PageSetupDialog1
            ' Load the document's current settings so the dialog opens with them.
            .PageSettings = PrintDocument1.DefaultPageSettings
        End With

        Try
            If PageSetupDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Update the default page settings for the print document
                ' (these can't be assigned within the page setup dialog 
                ' instead we set the default page settings based on the changes 
                ' the user made within the Page Setup dialog box).
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If
        Catch ex
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub PPControlToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PPControlToolStripMenuItem.Click
        Dim ex As Exception

        Try
            PrintPreviewControl1.Document = PrintDocument1
        Catch ex
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim printFont As New Font("Verdana", 14)
        Dim intLength, nHeight, nWidth, xMargin, yMargin, intPrintHeight, intPrintWidth, intNumLinesThisPage As Integer
        Dim printRect As RectangleF
        Dim strFormat As StringFormat
        ' Usually we need to find out how many "chars" will fit into the printable
        ' area of the page
        With PrintDocument1.DefaultPageSettings
            ' Paper size and margins are in hundredths of an inch. For example, 850 x 1100 paper
            ' with 100 margins gives a 650 wide by 900 high printable area.
            intPrintHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            ' for best fit use .Margins/Top/Bottom (Height) and .Margins.Left/Right (Width)
            intPrintWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
            xMargin = .Margins.Left
            yMargin = .Margins.Top
        End With

        ' Check if the orientation is landscape
        If PrintDocument1.DefaultPageSettings.Landscape Then
            ' PaperSize keeps its portrait dimensions, so in landscape the width and height are
            ' swapped here, making 650 x 900 into 900 x 650.
            intLength = intPrintHeight
            intPrintHeight = intPrintWidth
            intPrintWidth = intLength
        End If

        ' Cell height in the column
        nHeight = CInt(intPrintHeight / printFont.Height)

        ' Compute the area that wil be printed (taking into 
        ' account the margins).
        printRect = New RectangleF(xMargin, yMargin, intPrintWidth, intPrintHeight)

        ' Set up string formatting options: word wrap (more than one line)
        strFormat = New StringFormat(StringFormatFlags.LineLimit)

        ' MeasureString() calculates how much space is required in e.Graphics to print the text.
        e.Graphics.MeasureString(Mid(RichTextBox1.Text, mCharsPrinted + 1), printFont, New SizeF(intPrintWidth, intPrintHeight), strFormat, intNumLinesThisPage, nWidth)

        ' Draws the string within the bounds of the page
        e.Graphics.DrawString(Mid(RichTextBox1.Text, mCharsPrinted + 1), printFont, Brushes.Black, printRect, strFormat)
        ' The fifth argument of MeasureString receives the number of characters that fit, so this
        ' advances by characters, not lines.
        mCharsPrinted = mCharsPrinted + intNumLinesThisPage

        ' Check for more pages

        If mCharsPrinted < RichTextBox1.Text.Length Then
            ' Setting HasMorePages makes the document raise PrintPage again for the next page.
            e.HasMorePages = True
        Else
            e.HasMorePages = False
            ' Reset so the next print or preview starts again at the first character.
            mCharsPrinted = 0
        End If
        printFont.Dispose()
        strFormat.Dispose()
    End Sub
End Class
