Public Class frmPrintResults
    ''' <summary>
    ''' FileToPrint stays open across successive PrintPage events. It is opened when PageNr is 0. It
    ''' is closed, and PageNr reset to 0, at end of file, once EndPage is passed, or on an error.
    ''' </summary>
    Private FileToPrint As System.IO.StreamReader
    Private WithEvents docToPrint As New System.Drawing.Printing.PrintDocument

    ''' <summary>
    ''' PageNr counts the "&lt;&lt;NEW PAGE&gt;&gt;" markers read from the file, not printed sheets;
    ''' 0 means no file is open yet, and the next PrintPage call starts from the top.
    ''' </summary>
    Dim PageNr As Integer = 0

    Dim PrintPath As String
    Dim PrinterNameSelected As String

    ''' <summary>
    ''' StartPage and EndPage are set in btnPrint_Click before PrintText runs, and PrintPage reads
    ''' them to decide which file pages to draw.
    ''' </summary>
    Dim StartPage As Integer
    Dim EndPage As Integer

    Private Sub frmPrintResults_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnCloseCutPaste.Visible = False
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Dim BlnFnd As Boolean
        ' One PrinterSettings object is renamed to each installed printer in turn until it reports
        ' IsDefaultPrinter, so the dialog opens on the default printer; if none is the default,
        ' the dialog keeps its own settings.
        Dim Pr As New Printing.PrinterSettings
        For Each Prname As String In Printing.PrinterSettings.InstalledPrinters
            Pr.PrinterName = Prname
            If Pr.IsDefaultPrinter Then
                BlnFnd = True
                PrintDialog1.PrinterSettings = Pr           '--->confirmed that this is neccessary for being able to print
                Exit For
            End If
        Next

        ' Allow all pages to be selected
        PrintDialog1.AllowSomePages = True
        PrintDialog1.AllowCurrentPage = True
        PrintDialog1.AllowPrintToFile = False
        PrintDialog1.AllowSelection = False
        PrintDialog1.ShowNetwork = False
        PrintDialog1.ShowHelp = False
        ' Show the PrintDialog
        PrintDialog1.PrinterSettings.PrintRange = Printing.PrintRange.AllPages
        ' The range is reset to all pages, with From and To of 1, on every click, so an earlier
        ' choice is not carried over.
        PrintDialog1.PrinterSettings.FromPage = 1
        PrintDialog1.PrinterSettings.ToPage = 1
        PrintDialog1.Document = docToPrint
        Dim Result As DialogResult = PrintDialog1.ShowDialog()

        ' Only Cancel stops here; any other dialog result goes on to the preview.
        If Result = Windows.Forms.DialogResult.Cancel Then
            MessageBox.Show("Print canceled")
            Exit Sub
        End If
        PrinterNameSelected = PrintDialog1.PrinterSettings.PrinterName

        ' Print all selected pages
        If PrintDialog1.PrinterSettings.PrintRange = Printing.PrintRange.AllPages Then
            StartPage = 1
            ' "All pages" is capped at 100: PrintPage ends the job when PageNr passes EndPage, so
            ' file pages after the hundredth are not printed.
            EndPage = 100
        Else
            ' Clamps bad input. For example, From 0 To 0 gives pages 1 to 1, and From 5 To 3 gives
            ' pages 5 to 5.
            StartPage = Math.Max(1, PrintDialog1.PrinterSettings.FromPage)
            EndPage = Math.Max(StartPage, PrintDialog1.PrinterSettings.ToPage)
        End If

        PrintText(ResultsFile)
    End Sub

#Region " Print "

    ''' <summary>
    ''' Shows a print preview of FilePath. The preview dialog raises PrintPage to draw each sheet,
    ''' and printing from the preview raises it again, so PrintPage must reset its state at the end.
    ''' Setup errors are reported, but the preview is still shown, and True is always returned.
    ''' </summary>
    Public Function PrintText(ByVal FilePath As String) As Boolean
        Dim pd As New PrintPreviewDialog
        Try
            PrintPath = FilePath
            ' docToPrint is WithEvents, so assigning a new document moves the PrintPage handler to
            ' it; each preview starts with a fresh document, set up as chosen in the print dialog.
            docToPrint = New Printing.PrintDocument
            docToPrint.PrinterSettings = PrintDialog1.PrinterSettings
            With docToPrint

                .DefaultPageSettings.Landscape = False

                ' PrintDocument margins are in hundredths of an inch, so this gives 0.8 inch at
                ' the top and 0.4 inch at the bottom.
                .DefaultPageSettings.Margins.Top = 80
                .DefaultPageSettings.Margins.Bottom = 40
            End With
            pd.Document = docToPrint
            pd.PrintPreviewControl.AutoZoom = True

            ' The name chosen in the dialog is set again after the settings were copied from the
            ' dialog.
            pd.Document.PrinterSettings.PrinterName = PrinterNameSelected

        Catch ex As Exception
            MessageBox.Show("3R " & ReleaseVersion & vbCrLf &
            ex.Message & vbCrLf &
            "Stack Trace: " & vbCrLf &
            ex.StackTrace)
        End Try
        pd.ShowDialog()
        pd.Close()
        pd.Dispose()
        ' Because docToPrint is WithEvents, setting it to Nothing also unhooks the PrintPage
        ' handler from the finished document.
        docToPrint = Nothing
        Return True

    End Function

#End Region


    ''' <summary>
    ''' Draws one sheet per call from the shared reader. File lines are text, "&lt;&lt;NEW
    ''' PAGE&gt;&gt;" markers, or font lines containing "&lt;&lt;*". Setting e.HasMorePages asks for
    ''' another call, and leaving it unset ends the job.
    ''' </summary>
    Private Sub docToPrint_PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs) Handles docToPrint.PrintPage
        Dim CurrentY As Single = 0
        Dim BottomMargin As Single
        Dim TopMargin As Single
        Dim LeftMargin As Single
        Dim NewFont As Font
        Dim TempStr As String
        Dim PageInRange As Boolean
        Dim FontName As String
        Dim FontSize As Single
        Dim FontStyleNr As Single

        ' Set the margins
        TopMargin = e.MarginBounds.Top
        BottomMargin = e.MarginBounds.Bottom
        LeftMargin = e.MarginBounds.Left


        ' Set the default values
        NewFont = New Font("Courier New", 10, FontStyle.Regular, GraphicsUnit.Point)
        TempStr = Nothing
        Dim ImagesFolder As String
        Dim patLogoFilePath As String
        Dim patLogoImage As Image = Nothing

        Try


            If PageNr = 0 Then
                FileToPrint = System.IO.File.OpenText(PrintPath)
                PageNr = 1
            End If

            ' Pages before the start page are read past without drawing, so the first sheet is the
            ' start page.
            PageInRange = PageNr >= StartPage And PageNr <= EndPage

            'Find First Page to Print
            While Not PageInRange
                ' Font lines read while skipping are discarded, so fonts set before the start page
                ' do not apply to it.
                TempStr = FileToPrint.ReadLine

                ' If the file ends before the start page, the sheet is left blank and the job ends
                ' without HasMorePages.
                If TempStr Is Nothing Then
                    FileToPrint.Close()
                    PageNr = 0

                    Exit Sub
                ElseIf TempStr.ToUpper.Trim = "<<NEW PAGE>>" Then
                    PageNr += 1
                    PageInRange = PageNr >= StartPage And PageNr <= EndPage
                End If
            End While

            If PageInRange Then
                'Images path and images
                ImagesFolder = comFolder & "Images\"

                ' The logo is drawn at the paper's top-left, offset -10, not inside the margins;
                ' text starts lower, at TopMargin.
                patLogoFilePath = ImagesFolder & "Evneto Logo.jpg"

                If My.Computer.FileSystem.FileExists(patLogoFilePath) Then

                    patLogoImage = Image.FromFile(patLogoFilePath)
                    e.Graphics.DrawImage(patLogoImage, -10, 0)
                    ' Disposing the image releases the file it was loaded from.
                    patLogoImage.Dispose()

                End If
            End If

        Catch ex As Exception
            MessageBox.Show("4R " & ReleaseVersion & vbCrLf &
            ex.Message & vbCrLf &
            "Stack Trace: " & vbCrLf &
            ex.StackTrace)

        End Try
        FontName = ""

        Try
            CurrentY = TopMargin
            While True 'Goes to Exit While when reach the end of current page
                'Check For Font Instructions first
                TempStr = FileToPrint.ReadLine
                If TempStr Is Nothing Then
                    Exit While
                ElseIf TempStr.ToUpper.Trim = "<<NEW PAGE>>" Then
                    PageNr += 1
                    PageInRange = PageNr >= StartPage And PageNr <= EndPage
                    ' For example, with EndPage 2, the third marker makes PageNr 3, so the reader
                    ' is closed and the job ends here.
                    If PageNr > EndPage Then
                        FileToPrint.Close()
                        PageNr = 0
                        Exit Sub
                    End If
                    ' CurrentY still at TopMargin means nothing has been drawn on this sheet yet, as
                    ' after a sheet that filled up, so the next page goes on this sheet.
                    If CurrentY > TopMargin Then Exit While
                ElseIf InStr(TempStr, "<<*", CompareMethod.Binary) Then
                    'Set font style
                    Call UnpackFont(TempStr, FontName, FontSize, FontStyleNr)
                    NewFont = New Font(FontName, FontSize, CType(FontStyleNr, FontStyle), GraphicsUnit.Point)
                Else
                    If PageInRange Then
                        e.Graphics.DrawString(TempStr, NewFont, Brushes.Black, LeftMargin, CurrentY)
                    End If
                    ' Lines skipped as out of range still move CurrentY by the current font's line
                    ' height.
                    CurrentY += NewFont.GetHeight(e.Graphics)
                    'Check to see if needs new page i.e. no more room for additional lines
                    If CurrentY > BottomMargin Then
                        e.HasMorePages = True
                        Return
                    End If
                End If

            End While
            ' The loop only ends at end of file (TempStr is Nothing) or at a marker after
            ' something was drawn. End of file closes the reader and resets PageNr, so the next
            ' run, such as printing after the preview, reopens the file.
            If Not TempStr Is Nothing Then e.HasMorePages = True Else FileToPrint.Close() : PageNr = 0
        Catch ex As Exception
            MessageBox.Show("5R " & ReleaseVersion & vbCrLf &
            ex.Message & vbCrLf &
            "Stack Trace: " & vbCrLf &
            ex.StackTrace)

            ' Resetting state here lets a later preview or print start again from the top of the
            ' file.
            If FileToPrint IsNot Nothing Then FileToPrint.Close()
            PageNr = 0
        End Try
    End Sub

    ''' <summary>
    ''' Parses "&lt;&lt;*Name, Size, Style". Tracing "&lt;&lt;*Courier New,14,0": "*" is at 3,
    ''' leaving "Courier New,14,0"; the comma at 12 gives Name "Courier New"; "14,0" gives Size 14
    ''' and Style 0. Size is rounded to a whole number by CInt. A line with fewer than two commas
    ''' makes Substring throw.
    ''' </summary>
    Private Sub UnpackFont(ByVal TempStr As String, ByRef Name As String, ByRef Size As Single, ByRef FontStyle As Single)
        '<<*Times New Roman, 14, 1 : FONT STYLE: Regular=0 |Bold=1|Italic=2|Strakethrough=8|Underline=4
        '<<*Courier New,14,0
        Dim Ind As Integer

        Ind = InStr(TempStr, "*")
        TempStr = TempStr.Substring(Ind)
        Ind = InStr(TempStr, ",")
        Name = TempStr.Substring(0, Ind - 1)
        Name = Name.Trim
        TempStr = TempStr.Substring(Ind)
        Ind = InStr(TempStr, ",")
        Size = CInt(Val(TempStr.Substring(0, Ind - 1)))
        TempStr = TempStr.Substring(Ind)
        FontStyle = Val(TempStr.Substring(0, TempStr.Length))

    End Sub

    ''' <summary>
    ''' Builds a plain-text copy of ResultsFile for copying: each page marker becomes a row of "#",
    ''' font lines are dropped, and the text box replaces the Cut/Paste button with the close
    ''' button.
    ''' </summary>
    Private Sub btnCutPaste_Click(sender As Object, e As EventArgs) Handles btnCutPaste.Click
        Dim FileToPaste As System.IO.StreamReader
        Dim TempStr As String

        FileToPaste = New System.IO.StreamReader(ResultsFile)

        Dim TextStr As String = ""
        While Not FileToPaste.EndOfStream

            TempStr = FileToPaste.ReadLine
            If TempStr.ToUpper.Trim = "<<NEW PAGE>>" Then

                TextStr += vbCrLf & "##########################################################################" & vbCrLf
            Else
                If InStr(TempStr, "<<*", CompareMethod.Binary) = 0 Then
                    TextStr += TempStr & vbCrLf
                End If
            End If

        End While
        FileToPaste.Close()
        rtbData.Text = TextStr
        rtbData.Visible = True
        btnCutPaste.Visible = False
        btnCloseCutPaste.Visible = True

    End Sub

    Private Sub btnCloseCutPaste_Click(sender As Object, e As EventArgs) Handles btnCloseCutPaste.Click
        rtbData.Visible = False
        btnCutPaste.Visible = True
        btnCloseCutPaste.Visible = False
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        rtbData.Copy()
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectAllToolStripMenuItem.Click
        rtbData.Focus()
        rtbData.SelectAll()
    End Sub

    ''' <summary>
    ''' Ctrl+C and Ctrl+A are acted on at key release, and e.Handled is set for every key released
    ''' in the box.
    ''' </summary>
    Private Sub rtbData_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles rtbData.KeyUp
        If e.KeyValue = Keys.C AndAlso e.Control Then
            rtbData.Copy()
        ElseIf e.KeyValue = Keys.A AndAlso e.Control Then
            rtbData.SelectAll()
        End If
        e.Handled = True
    End Sub

End Class
