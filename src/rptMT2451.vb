''' <summary>
''' The stock list report: the title, the headings of the screen definition (entry 2) with the
''' store codes, and one line per row of gdtbMain with its total and store columns, 32 lines a page.
''' </summary>
Public Class rptMT2451
    Inherits ActiveReports.ActiveReport

    Private Const ROWS_PAGE As Integer = 32

    Protected Overrides Sub MakePages()
        Dim dtb As DataTable = DataSource
        Dim intPages As Integer = Math.Max(1, (dtb.Rows.Count + ROWS_PAGE - 1) \ ROWS_PAGE)
        For intPage As Integer = 1 To intPages
            Dim objPage As ActiveReports.ReportPage = AddPage()
            objPage.DrawText(gHeaderTitle, 20, 20, 14)
            objPage.DrawText(Format(Now, "yyyy/MM/dd"), 700, 24, 8)
            objPage.DrawText(intPage & "/" & intPages, 760, 24, 8, 60)
            With gudt帳票ヘッダー項目Data(2)
                subLine(objPage, 60, {.mstrHeaderNm1, .mstrHeaderNm2, .mstrHeaderNm3, .mstrHeaderNm4, .mstrHeaderNm5, .mstrHeaderNm6}.Concat(
                        Enumerable.Range(1, gintTenpo_Max).Select(Function(i) Format(gudtTenpo(i).intTenpo, "#0"))))
            End With
            For intI As Integer = (intPage - 1) * ROWS_PAGE To Math.Min(intPage * ROWS_PAGE, dtb.Rows.Count) - 1
                Dim dRow As DataRow = dtb.Rows(intI)
                subLine(objPage, 76 + (intI Mod ROWS_PAGE) * 15, {Format(dRow("SYOHN"), "#0"), Format(dRow("MAKER"), "#0"), CStr(dRow("MAKERNM")),
                        CStr(dRow("SNAME")), Format(dRow("BUMON"), "#0"), Format(dRow("KOSU0"), "#,##0")}.Concat(
                        Enumerable.Range(1, gintTenpo_Max).Select(Function(i) Format(dRow("KOSU" & i), "#,##0"))))
            Next
        Next
    End Sub

    ''' <summary>One line: the five item columns, then the total and the stores right-aligned.</summary>
    Private Shared Sub subLine(ByVal objPage As ActiveReports.ReportPage, ByVal y As Single, ByVal strItem As IEnumerable(Of String))
        Dim sngX() As Single = {20, 90, 125, 215, 395, 425}
        For intI As Integer = 0 To strItem.Count - 1
            If intI = 1 OrElse intI >= 4 Then
                objPage.DrawText(strItem(intI), If(intI < 6, sngX(intI), 475 + (intI - 6) * 36), y, 8, If(intI < 6, 28, 34))
            Else
                objPage.DrawText(strItem(intI), sngX(intI), y, 8)
            End If
        Next
    End Sub
End Class
