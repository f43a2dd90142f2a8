''' <summary>J9 Shift+F5 opens the settings screen; J6 its 在庫再計算 2 asks before the list, and No lists the stored stock.</summary>
Public Class SettingsTests

    <Fact>
    Public Sub ShiftF5_Saves在庫再計算_AndTheNextF12AsksFirst()
        ' strGrid stays Nothing unless the list screen step is reached.
        Dim strGrid As List(Of String) = Nothing
        Dim run As New Ui()
        ' Key 17 is the Shift+F5 of the class summary and opens the settings screen.
        run.OnForm(Of Frmプリント範囲)(Sub(frm) Ui.Key(frm, 17)) _
           .OnForm(Of MT2451.FrmMT2451_設定)(Sub(frm)
                                              ' Controls lists each control's children before the
                                              ' control itself, so ElementAt(1) depends on that
                                              ' order. Key 12 saves the value and key 1 closes the
                                              ' screen.
                                              Ui.Controls(Of NnsTextBox.NnsTextBox)(frm).ElementAt(1).Text = "2"
                                              Ui.Key(frm, 12)
                                              Ui.Key(frm, 1)
                                          End Sub) _
           .OnForm(Of Frmプリント範囲)(Sub(frm)
                                          ListTests.SetRange(frm, "1", "3")
                                          Ui.Key(frm, 12)
                                      End Sub) _
           .Answer("No") _
           .OnForm(Of MT2451.FrmMT2451_抽出表示)(Sub(frm)
                                                  strGrid = ListTests.Grid(frm)
                                                  Ui.Key(frm, 1)
                                              End Sub) _
           .OnForm(Of Frmプリント範囲)(Sub(frm) Ui.Key(frm, 1)).Run()
        ' The saved value is read straight from SNAME, and CDec turns the provider's number into a
        ' Decimal.
        Assert.Equal(2D, CDec(Ui.Query("SELECT VALUE1 FROM SNAME WHERE KAISYA = 1 AND MAIN = 999 AND SUB = 80").Rows(0)(0)))
        Assert.Contains("商品在庫を再計算しますか", run.Messages(0))
        Assert.Equal("4901000000011,501,さくら製菓,チョコレート,10,25,12,5,8", strGrid(1))
    End Sub

    <Fact>
    Public Sub F12_InsertsASettingAbsentFromその他名()
        ' The row is removed before the run, so the save has to insert it rather than update it.
        Dim run As New Ui("DELETE FROM SNAME WHERE MAIN = 999 AND SUB = 40")
        run.OnForm(Of Frmプリント範囲)(Sub(frm) Ui.Key(frm, 17)) _
           .OnForm(Of MT2451.FrmMT2451_設定)(Sub(frm)
                                              Ui.Controls(Of NnsTextBox.NnsTextBox)(frm).ElementAt(0).Text = "1"
                                              Ui.Key(frm, 12)
                                              Ui.Key(frm, 1)
                                          End Sub) _
           .OnForm(Of Frmプリント範囲)(Sub(frm) Ui.Key(frm, 1)).Run()
        Assert.Equal(1D, CDec(Ui.Query("SELECT VALUE1 FROM SNAME WHERE KAISYA = 1 AND MAIN = 999 AND SUB = 40").Rows(0)(0)))
    End Sub

End Class
