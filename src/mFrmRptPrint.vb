''' <summary>
''' Builds the stock list report from gdtbMain and, by gintPrintType, shows it in the viewer until
''' the user closes the window (1), prints it on the screen definition's printer, else the
''' settings printer (2), or writes the PDF file chosen in the save dialog (3). Printing and PDF run
''' from a timer once the window is shown and end by DialogResult: under Mono a Close while the
''' window is being shown is at times ignored, and ShowDialog never returns.
''' </summary>
Public Class mFrmRptPrint
    Inherits Form

    Private ReadOnly mrptMT2451 As New rptMT2451
    Private ReadOnly mViewer As New ActiveReports.ReportViewer With {.Dock = DockStyle.Fill}
    Private WithEvents mtmrPrint As New Timer With {.Interval = 1}

    Public Sub New()
        Me.Size = New Size(900, 700)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = gHeaderTitle
        Me.Controls.Add(mViewer)
    End Sub

    Private Sub mFrmRptPrint_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        mrptMT2451.DataSource = gdtbMain
        mrptMT2451.Run()
        If gintPrintType = 1 Then mViewer.Report = mrptMT2451 Else mtmrPrint.Start()
    End Sub

    Private Sub mtmrPrint_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mtmrPrint.Tick
        mtmrPrint.Stop()
        Select Case gintPrintType
            Case 2
                mrptMT2451.Print(If(gstrPrinterNm.Trim <> "", gstrPrinterNm.Trim, gstrIniプリンター))
            Case 3
                Call New ActiveReports.PdfExport().Export(mrptMT2451, gobjCommDB.mstrCSV_Write_File_Name)
        End Select
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
