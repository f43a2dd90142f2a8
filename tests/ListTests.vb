Imports System.IO

''' <summary>J3 the list, J4 the mistakes the code checks, J5 the free store selection, J11 a second F12.</summary>
Public Class ListTests

    ''' <summary>The result screen's header texts of the shown columns and its rows as shown.</summary>
    Friend Shared Function Grid(ByVal frm As Form) As List(Of String)
        ' Only visible columns count. Each row joins its cells' FormattedValue with commas, so a
        ' cell shown empty gives an empty field, as in "…,54,30,24," where store 3 has no value.
        Dim dgv As DataGridView = Ui.Controls(Of DataGridView)(frm).First
        Dim cols = dgv.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).ToList
        Grid = New List(Of String) From {String.Join(",", cols.Select(Function(c) c.HeaderText))}
        For Each row As DataGridViewRow In dgv.Rows
            Grid.Add(String.Join(",", cols.Select(Function(c) row.Cells(c.Index).FormattedValue)))
        Next
    End Function

    ''' <summary>
    ''' Only the texts are set; the range is checked when F12 is pressed on the form.
    ''' </summary>
    Friend Shared Sub SetRange(ByVal frm As Frmプリント範囲, ByVal strFrom As String, ByVal strTo As String)
        frm.txt店舗From.Text = strFrom
        frm.txt店舗To.Text = strTo
    End Sub

    <Fact>
    Public Sub F12_ListsStockPerStore_FilteredAndSorted_AndASecondF12ShowsAFreshList()
        Dim strFirst As List(Of String) = Nothing, strSecond As List(Of String) = Nothing
        Dim run As New Ui()
        run.OnForm(Of Frmプリント範囲)(Sub(frm)
                                         SetRange(frm, "1", "3")
                                         frm.txt部門To.Text = "20"
                                         frm.rbn1_4.Checked = True
                                         Ui.Key(frm, 12)
                                     End Sub) _
          .OnForm(Of MT2451.FrmMT2451_抽出表示)(Sub(frm)
                                                 strFirst = Grid(frm)
                                                 Ui.Key(frm, 1)
                                             End Sub) _
          .OnForm(Of Frmプリント範囲)(Sub(frm)
                                         frm.chk2_1.Checked = True
                                         frm.rbn1_1.Checked = True
                                         Ui.Key(frm, 12)
                                     End Sub) _
          .OnForm(Of MT2451.FrmMT2451_抽出表示)(Sub(frm)
                                                 strSecond = Grid(frm)
                                                 Ui.Key(frm, 1)
                                             End Sub) _
          .OnForm(Of Frmプリント範囲)(Sub(frm) Ui.Key(frm, 1)).Run()
        ' rbn1_4 orders by total, largest first: 54, 25, 23. 部門To 20 leaves out the 部門 30 item.
        ' The grid headings show only store codes, and puts the total before the stores. Store 2
        ' of ポテトチップス is blank here, while the CSV writes 0 for it.
        Assert.Equal({"商品,ﾒｰｶｰ,ﾒｰｶｰ名称,商品名称,部門,在庫数,1,2,3",
                      "4901000000035,502,みどり飲料,緑茶ペットボトル,20,54,30,24,",
                      "4901000000011,501,さくら製菓,チョコレート,10,25,12,5,8",
                      "4901000000028,501,さくら製菓,ポテトチップス,10,23,20,,3"}, strFirst)
        ' Only item codes are compared, except for the コーヒー缶 row, which is compared whole. With
        ' chk2_1 checked, that row appears with a total of 0 and every store cell blank. The
        ' second list holds four rows, so the second F12 replaces the first list rather than
        ' adding to it.
        Assert.Equal({"4901000000011", "4901000000028", "4901000000035", "4901000000042,502,みどり飲料,コーヒー缶,20,0,,,"},
                     strSecond.Skip(1).Select(Function(r) If(r.Contains("コーヒー"), r, r.Split(","c)(0))))
    End Sub

    <Fact>
    Public Sub F12_Mistakes_RefusedValue_ElevenStores_NothingFound()
        Dim strPanel As String = ""
        Dim run As New Ui()
        run.OnForm(Of Frmプリント範囲)(Sub(frm)
                                         SetRange(frm, "A", "3")
                                         Ui.Key(frm, 12)
                                         strPanel = frm.CntFP.mcntFPstrMsg & "/" & (Ui.Top(Of MT2451.FrmMT2451_抽出表示) Is Nothing)
                                         SetRange(frm, "1", "11")
                                         Ui.Key(frm, 12)
                                     End Sub) _
          .Answer() _
          .OnForm(Of Frmプリント範囲)(Sub(frm)
                                         SetRange(frm, "1", "3")
                                         frm.txt商品To.Text = "100"
                                         Ui.Key(frm, 12)
                                     End Sub) _
          .Answer() _
          .OnForm(Of Frmプリント範囲)(Sub(frm) Ui.Key(frm, 1)).Run()
        Assert.Equal("入力内容に誤りがあります。/True", strPanel)
        Assert.Contains("１０店舗を超えています", run.Messages(0))
        Assert.Contains("該当するデータがありません。", run.Messages(1))
    End Sub

    <Fact>
    Public Sub FreeStoreSelection_OpensAtStart_AndTheCheckedStoresBecomeTheColumns()
        Dim objSJIS As Text.Encoding = Text.Encoding.GetEncoding("Shift_JIS")
        Dim strFile As String = Path.Combine(Ui.Bin, "INI", "MT2451_速報在庫一覧表.xml")
        ' A run that only presses F1 comes first, before the definition file is read and edited.
        Call New Ui().OnForm(Of Frmプリント範囲)(Sub(frm) Ui.Key(frm, 1)).Run()
        ' The 店舗 line's 0001 field becomes 0010. If the text were not found, Replace would leave
        ' the file unchanged, and the Frm選択 step would not be met.
        Dim strDefinition As String = File.ReadAllText(strFile, objSJIS).Replace("Dummy,店舗*:         ,0001,", "Dummy,店舗*:         ,0010,")
        Dim strLabel As String = "", strGrid As List(Of String) = Nothing
        Dim run As New Ui()
        File.WriteAllText(strFile, strDefinition, objSJIS)
        run.OnForm(Of Frm選択)(Sub(frm)
                                Dim clb As CheckedListBox = Ui.Controls(Of CheckedListBox)(frm).First
                                ' Items 1 and 2 count from 0, so 駅前店 and 北店 are checked, and store
                                ' 1 drops out of the columns. ChocolateのThe chocolate total
                                ' becomes 5+8=13, against 25 with all three stores.
                                clb.SetItemChecked(1, True)
                                clb.SetItemChecked(2, True)
                                Ui.Controls(Of Button)(frm).First(Function(b) b.Text = "決定").PerformClick()
                            End Sub) _
          .OnForm(Of Frmプリント範囲)(Sub(frm)
                                         strLabel = frm.lbl店舗NmFrom.Text
                                         Ui.Key(frm, 12)
                                     End Sub, Function(frm) frm.lbl店舗NmFrom.Text <> "") _
          .OnForm(Of MT2451.FrmMT2451_抽出表示)(Sub(frm)
                                                 strGrid = Grid(frm)
                                                 Ui.Key(frm, 1)
                                             End Sub) _
          .OnForm(Of Frmプリント範囲)(Sub(frm) Ui.Key(frm, 1)).Run()
        Assert.Equal("駅前店,北店", strLabel)
        Assert.Equal("商品,ﾒｰｶｰ,ﾒｰｶｰ名称,商品名称,部門,在庫数,2,3", strGrid(0))
        Assert.Equal("4901000000011,501,さくら製菓,チョコレート,10,13,5,8", strGrid(1))
    End Sub

End Class
