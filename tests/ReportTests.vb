Imports System.IO

''' <summary>J8 F5 preview, F6 print and F7 PDF of the list.</summary>
Public Class ReportTests

    ''' <summary>Forty more products with stock in store 1, so that the list takes two pages.</summary>
    Private Const MORE_ROWS As String =
        "INSERT INTO SYOHN (KAISYA, SYOHN, SNAME, BUMON, MAKER) SELECT 1, 4902000000000 + g, '追加商品' || g, 10, 501 FROM generate_series(1, 40) g;" &
        "INSERT INTO ZAIKO (KAISYA, TENPO, SYOHN, ZKOSU) SELECT 1, 1, 4902000000000 + g, g FROM generate_series(1, 40) g"

    ''' <summary>The text of a PDF file as a reader sees it, pages parted by form feeds.</summary>
    Private Shared Function PdfText(ByVal strFile As String) As String
        ' pdftotext with "-layout" keeps the columns lined up, and the output name "-" sends the
        ' text to standard output. Redirecting that output needs UseShellExecute False. The file
        ' path is quoted so that a folder with spaces stays one argument.
        Dim psi As New Diagnostics.ProcessStartInfo("pdftotext", "-layout """ & strFile & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using prc As Diagnostics.Process = Diagnostics.Process.Start(psi)
            ' ReadToEnd returns only when pdftotext closes its output, so the whole text is in
            ' hand before the process is disposed.
            Return prc.StandardOutput.ReadToEnd
        End Using
    End Function

    ''' <summary>
    ''' These are the opening steps of every report test. On the range screen it fills the range
    ''' with "1" and "3" through ListTests.SetRange, then presses key 12, which opens the 抽出表示
    ''' screen that each caller waits for next.
    ''' </summary>
    Private Shared Function ListSteps(ByVal run As Ui) As Ui
        Return run.OnForm(Of Frmプリント範囲)(Sub(frm)
                                                 ListTests.SetRange(frm, "1", "3")
                                                 Ui.Key(frm, 12)
                                             End Sub)
    End Function

    <Fact>
    Public Sub F7_WritesThePdfOfTheList_OverTwoPages_AndACancelledDialogWritesNothing()
        Dim strDir As String = CsvTests.NewFolder()
        Dim strPanel As New List(Of String)
        ' MORE_ROWS adds forty products, so the list runs past its first page.
        Dim run As New Ui(MORE_ROWS)
        ' The first F7 opens a dialog that is cancelled. The second F7 saves as "zaiko" in the
        ' fresh folder. Key 1 then leaves the list screen and then the range screen.
        ListSteps(run).OnForm(Of MT2451.FrmMT2451_抽出表示)(Sub(frm) Ui.Key(frm, 7)) _
            .OnForm(Of Form)(Sub(frm) Ui.Controls(Of Button)(frm).First(Function(b) b.Text = "Cancel").PerformClick()) _
            .OnForm(Of MT2451.FrmMT2451_抽出表示)(Sub(frm)
                                                   ' The message line is read right after the cancel;
                                                   ' the test expects it to be empty.
                                                   strPanel.Add(Ui.Panel(frm).mcntFPstrMsg)
                                                   Ui.Key(frm, 7)
                                               End Sub) _
            .OnForm(Of Form)(Sub(frm) CsvTests.SaveAs(frm, Path.Combine(strDir, "zaiko"))) _
            .OnForm(Of MT2451.FrmMT2451_抽出表示)(Sub(frm)
                                                   ' The condition on this step waits until the
                                                   ' in-progress message has gone, so the message
                                                   ' recorded here is the one shown after the write.
                                                   strPanel.Add(Ui.Panel(frm).mcntFPstrMsg)
                                                   Ui.Key(frm, 1)
                                               End Sub, Function(frm) Ui.Panel(frm).mcntFPstrMsg <> "ＰＤＦ書き出し中です。") _
            .OnForm(Of Frmプリント範囲)(Sub(frm) Ui.Key(frm, 1)).Run()
        Assert.Equal({"", "ＰＤＦを書き出しました。"}, strPanel)
        ' Only one file may be in the folder, which shows the cancelled dialog wrote nothing. The
        ' name was given without an extension and comes back with ".PDF".
        Assert.Equal({"zaiko.PDF"}, Directory.GetFiles(strDir).Select(Function(f) Path.GetFileName(f)))
        ' pdftotext ends every page with a form feed, so two pages split into three parts, and the
        ' last part is empty.
        Dim strPages() As String = PdfText(Path.Combine(strDir, "zaiko.PDF")).Split(ChrW(12))
        Assert.Equal(3, strPages.Length)
        Assert.Matches("速報在庫一覧表", strPages(0))
        ' Each " +" matches the run of spaces that layout mode puts between columns.
        Assert.Matches("商品 +ﾒｰｶｰ +ﾒｰｶｰ名称 +商品名称 +部門 +在庫数 +1 +2 +3", strPages(0))
        ' In this row the stock 25 is the sum of the store columns, 12 + 5 + 8.
        Assert.Matches("4901000000011 +501 +さくら製菓 +チョコレート +10 +25 +12 +5 +8", strPages(0))
        ' The fortieth added product has stock 40 in store 1 only, so 40 shows as the total and
        ' again in the store 1 column, on the second page.
        Assert.Matches("4902000000040 +501 +さくら製菓 +追加商品40 +10 +40 +40", strPages(1))
    End Sub

    <Fact>
    Public Sub F6_PrintsTheListOnThePrinterOfTheSettings()
        Dim strJob As String = Path.Combine(Path.GetTempPath, "PRINTER1.pdf")
        Dim strPanel As String = ""
        ' Deleting the expected job file first keeps a file left by an earlier run from passing
        ' the check.
        File.Delete(strJob)
        Dim run As New Ui()
        ListSteps(run).OnForm(Of MT2451.FrmMT2451_抽出表示)(Sub(frm)
                                                             Ui.Key(frm, 6)
                                                             ' The panel's first label is read right after key 6,
                                                             ' within the same step, before key 1 closes the
                                                             ' screen.
                                                             strPanel = Ui.Controls(Of Label)(Ui.Panel(frm)).First.Text
                                                             Ui.Key(frm, 1)
                                                         End Sub) _
            .OnForm(Of Frmプリント範囲)(Sub(frm) Ui.Key(frm, 1)).Run()
        Assert.Equal("印刷しました。", strPanel)
        ' The stock 54 is 30 + 24.
        Assert.Matches("4901000000035 +502 +みどり飲料 +緑茶ペットボトル +20 +54 +30 +24", PdfText(strJob))
    End Sub

    <Fact>
    Public Sub F5_ShowsThePagesInTheViewer_UntilClosed()
        Dim strPage As String = ""
        Dim run As New Ui()
        ListSteps(run).OnForm(Of MT2451.FrmMT2451_抽出表示)(Sub(frm) Ui.Key(frm, 5)) _
            .OnForm(Of MT2451.mFrmRptPrint)(Sub(frm)
                                              ' The viewer's ReportViewer holds the report. Its
                                              ' page count and the first page's texts, joined by
                                              ' spaces, are kept before Close returns to the list
                                              ' screen.
                                              Dim objReport As ActiveReports.ActiveReport = Ui.Controls(Of ActiveReports.ReportViewer)(frm).First.Report
                                              strPage = objReport.Pages.Count & ":" & String.Join(" ", objReport.Pages(0).Texts.Select(Function(t) t.Text))
                                              frm.Close()
                                          End Sub) _
            .OnForm(Of MT2451.FrmMT2451_抽出表示)(Sub(frm) Ui.Key(frm, 1)) _
            .OnForm(Of Frmプリント範囲)(Sub(frm) Ui.Key(frm, 1)).Run()
        ' "1:" means one page, since this test adds no rows.
        Assert.StartsWith("1:速報在庫一覧表 ", strPage)
        ' The leading space makes the match start at the code itself. The stock 11 is 0 + 7 + 4.
        Assert.Contains(" 4901000000059 503 あおぞら化学 洗濯洗剤 30 11 0 7 4", strPage)
    End Sub

End Class
