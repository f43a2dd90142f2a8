Imports System.IO

''' <summary>J6 the stock recalculation before the list (その他名 999/80 = 1).</summary>
Public Class RecalcTests

    ''' <summary>
    ''' Given to Ui, this sets 999/80 to 1, the same "1:する" value the settings screen can save, for
    ''' every company.
    ''' </summary>
    Private Const RECALC_ALWAYS As String = "UPDATE SNAME SET VALUE1 = 1 WHERE MAIN = 999 AND SUB = 80"

    Private Shared Function Zaiko() As String()
        ' Every column goes through CDec, so each field must be numeric; a row reads, for example,
        ' "1,4901000000011,2,200,300".
        Return Ui.Query("SELECT TENPO, SYOHN, ZKOSU, ZDKEI, ZUKEI FROM ZAIKO ORDER BY TENPO, SYOHN").Rows.Cast(Of DataRow) _
            .Select(Function(r) String.Join(",", r.ItemArray.Select(Function(v) CDec(v).ToString("0")))).ToArray
    End Function

    ''' <summary>
    ''' Steps are chained but Run is not called, so a caller can add earlier steps, as the 部門 test
    ''' does, and then run them all. The header line is skipped.
    ''' </summary>
    Private Shared Function ListRun(ByVal run As Ui, ByVal strGrid As List(Of String)) As Ui
        Return run.OnForm(Of Frmプリント範囲)(Sub(frm)
                                                 ListTests.SetRange(frm, "1", "3")
                                                 Ui.Key(frm, 12)
                                             End Sub) _
                  .OnForm(Of MT2451.FrmMT2451_抽出表示)(Sub(frm)
                                                         strGrid.AddRange(ListTests.Grid(frm).Skip(1))
                                                         Ui.Key(frm, 1)
                                                     End Sub) _
                  .OnForm(Of Frmプリント範囲)(Sub(frm) Ui.Key(frm, 1))
    End Function

    <Fact>
    Public Sub F12_RecalculatesTheStockFromTheMovements_BeforeTheList()
        Dim strGrid As New List(Of String)
        ' After recalculation, チョコレート is 2+5=7. 緑茶ペットボトル totals 24, not 34, because store 4 is
        ' outside the range 1–3. Rows whose three stores are all 0 drop out, and 洗濯洗剤 appears with
        ' 4 in store 3.
        ListRun(New Ui(RECALC_ALWAYS), strGrid).Run()
        Assert.Equal({"4901000000011,501,さくら製菓,チョコレート,10,7,2,5,",
                      "4901000000035,502,みどり飲料,緑茶ペットボトル,20,24,,24,",
                      "4901000000059,503,あおぞら化学,洗濯洗剤,30,4,,,4"}, strGrid)
        Assert.Equal({"1,4901000000011,2,200,300", "1,4901000000028,0,0,0", "1,4901000000035,0,0,0", "1,4901000000042,0,0,0",
                      "2,4901000000011,5,500,750", "2,4901000000035,24,1920,2880", "2,4901000000042,0,0,0", "2,4901000000059,0,0,0",
                      "3,4901000000011,0,0,0", "3,4901000000028,0,0,0", "3,4901000000059,4,1200,1600",
                      "4,4901000000035,10,800,1200"}, Zaiko())
    End Sub

    <Fact>
    Public Sub AFailedWrite_CommitsNothing_AndTheStoredStockIsListed()
        Dim strGrid As New List(Of String)
        ' NOT VALID leaves rows already stored unchecked, such as the stored 30 for 緑茶ペットボトル in
        ' store 1. Only writes are checked, so recalculation writing 24 for that item in store 2
        ' breaks the constraint.
        Dim run As New Ui(RECALC_ALWAYS, "ALTER TABLE ZAIKO ADD CONSTRAINT ZKOSU_BELOW_20 CHECK (ZKOSU < 20) NOT VALID")
        Dim strBefore() As String = Zaiko()
        ListRun(run, strGrid).Run()
        ' TANAKAN still holds rows, ZAIKO matches its earlier state, and the list shows the stored
        ' 25 = 12+5+8.
        Assert.NotEmpty(Ui.Query("SELECT SYOHN FROM TANAKAN").Rows)
        Assert.Equal(strBefore, Zaiko())
        Assert.Equal("4901000000011,501,さくら製菓,チョコレート,10,25,12,5,8", strGrid(0))
    End Sub

    <Fact>
    Public Sub AFree部門List_ReachesTheQueryOfTheStocktakingKeys()
        Dim objSJIS As Text.Encoding = Text.Encoding.GetEncoding("Shift_JIS")
        Dim strFile As String = Path.Combine(Ui.Bin, "INI", "MT2451_速報在庫一覧表.xml")
        Call New Ui().OnForm(Of Frmプリント範囲)(Sub(frm) Ui.Key(frm, 1)).Run()
        ' The 部門 line's 0001 field becomes 0010, the same kind of edit the store-selection test
        ' makes.
        Dim strDefinition As String = File.ReadAllText(strFile, objSJIS).Replace("Dummy,部門*:      　 ,0001,", "Dummy,部門*:      　 ,0010,")
        Dim run As New Ui(RECALC_ALWAYS)
        File.WriteAllText(strFile, strDefinition, objSJIS)
        ' OnClick is protected, so it is invoked through reflection to act as a click on the 部門
        ' name label.
        run.OnForm(Of Frmプリント範囲)(Sub(frm) GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                                                    .Invoke(frm.lbl部門NmFrom, {EventArgs.Empty})) _
           .OnForm(Of Frm選択)(Sub(frm)
                                 Ui.Controls(Of CheckedListBox)(frm).First.SetItemChecked(0, True)
                                 Ui.Controls(Of Button)(frm).First(Function(b) b.Text = "決定").PerformClick()
                             End Sub)
        ListRun(run, New List(Of String)).Run()
        ' Only 部門 10 items remain, and only for stores 1–3. Store 2 keeps just 4901000000011,
        ' because its other ZAIKO items belong to 部門 20 and 30.
        Assert.Equal({"1,4901000000011", "1,4901000000028", "2,4901000000011", "3,4901000000011", "3,4901000000028"},
                     Ui.Query("SELECT TENPO, SYOHN FROM TANAKAN WHERE TNMTNO = 1 ORDER BY TENPO, SYOHN").Rows.Cast(Of DataRow).Select(Function(r) r(0) & "," & r(1)))
    End Sub

End Class
