Imports System.IO

''' <summary>J7 F8 writes the listed rows to a CSV file.</summary>
Public Class CsvTests

    ''' <summary>Answers the save dialog as a user does: types the file name and presses Save.</summary>
    Friend Shared Sub SaveAs(ByVal frm As Form, ByVal strFile As String)
        ' The file-name box is found as the combo box whose proposed name contains "_MT2451.", and
        ' the button by its text "Save". If either is missing, First throws and the test fails.
        Ui.Controls(Of ComboBox)(frm).First(Function(c) c.Text.Contains("_MT2451.")).Text = strFile
        Ui.Controls(Of Button)(frm).First(Function(b) b.Text = "Save").PerformClick()
    End Sub

    Friend Shared Function NewFolder() As String
        ' A new GUID-named folder per test keeps runs apart, and the single-file assertion depends
        ' on the folder starting empty.
        NewFolder = Path.Combine(Path.GetTempPath, "mt2451-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(NewFolder)
    End Function

    <Fact>
    Public Sub F8_WritesHeaderTitleAndRows_InShiftJIS_AndRemembersTheFolder()
        Dim strDir As String = NewFolder()
        Dim strPanel As New List(Of String)
        Dim strStartDir As String = ""
        Dim run As New Ui()
        run.OnForm(Of Frmプリント範囲)(Sub(frm)
                                          ListTests.SetRange(frm, "1", "3")
                                          frm.txt部門To.Text = "20"
                                          Ui.Key(frm, 12)
                                      End Sub) _
           .OnForm(Of MT2451.FrmMT2451_抽出表示)(Sub(frm) Ui.Key(frm, 8)) _
           .OnForm(Of Form)(Sub(frm) SaveAs(frm, Path.Combine(strDir, "zaiko"))) _
           .OnForm(Of MT2451.FrmMT2451_抽出表示)(Sub(frm)
                                                  strPanel.Add(Ui.Panel(frm).mcntFPstrMsg)
                                                  Ui.Key(frm, 8)
                                              End Sub, Function(frm) Ui.Panel(frm).mcntFPstrMsg <> "ＣＳＶ書き出し中です。") _
           .OnForm(Of Form)(Sub(frm)
                                strStartDir = Ui.Controls(Of ComboBox)(frm).First(Function(c) c.GetType.Name = "DirComboBox").Text
                                Ui.Controls(Of Button)(frm).First(Function(b) b.Text = "Cancel").PerformClick()
                            End Sub) _
           .OnForm(Of MT2451.FrmMT2451_抽出表示)(Sub(frm) Ui.Key(frm, 1)) _
           .OnForm(Of Frmプリント範囲)(Sub(frm) Ui.Key(frm, 1)).Run()
        ' The saved file gets ".CSV" appended, so "zaiko" becomes zaiko.CSV. Its lines are the
        ' title, an empty line, the headings with "code:name" per store, then one row per item
        ' with the total after the stores, each line ending in a comma. For example, 12+5+8 gives
        ' the 25 in the first row.
        Assert.Equal("ＣＳＶを書き出しました。", strPanel(0))
        Assert.Equal({"速報在庫一覧表(MT2451)", "",
                      "商品,ﾒｰｶｰ,ﾒｰｶｰ名称,商品名称,部門,1:本店,2:駅前店,3:北店,在庫数,",
                      "4901000000011,501,さくら製菓,チョコレート,10,12,5,8,25,",
                      "4901000000028,501,さくら製菓,ポテトチップス,10,20,0,3,23,",
                      "4901000000035,502,みどり飲料,緑茶ペットボトル,20,30,24,0,54,"},
                     File.ReadAllLines(Path.Combine(strDir, "zaiko.CSV"), Text.Encoding.GetEncoding("Shift_JIS")))
        ' The second dialog opens in the folder of the last save, and 初期設定.xml records that folder
        ' as XmlCSV_WRITE_PATHLast.
        Assert.Equal(Path.GetFileName(strDir), strStartDir)
        Assert.Single(Directory.GetFiles(strDir))
        Assert.Contains("<XmlCSV_WRITE_PATHLast>" & strDir & "</XmlCSV_WRITE_PATHLast>",
                        File.ReadAllText(Path.Combine(Ui.Bin, "INI", "初期設定.xml"), Text.Encoding.GetEncoding("Shift_JIS")))
    End Sub

    <Fact>
    Public Sub F8_ToAFolderThatDoesNotExist_GivesMessage22_AndWritesNothing()
        ' The "none" subfolder is never created, so the save targets a folder that does not exist.
        ' The panel must then show フォルダが存在しません。, and the folder must still not exist afterwards.
        Dim strDir As String = Path.Combine(NewFolder(), "none")
        Dim strPanel As String = ""
        Dim run As New Ui()
        run.OnForm(Of Frmプリント範囲)(Sub(frm)
                                          ListTests.SetRange(frm, "1", "3")
                                          Ui.Key(frm, 12)
                                      End Sub) _
           .OnForm(Of MT2451.FrmMT2451_抽出表示)(Sub(frm) Ui.Key(frm, 8)) _
           .OnForm(Of Form)(Sub(frm) SaveAs(frm, Path.Combine(strDir, "zaiko.csv"))) _
           .OnForm(Of MT2451.FrmMT2451_抽出表示)(Sub(frm)
                                                  strPanel = Ui.Panel(frm).mcntFPstrMsg
                                                  Ui.Key(frm, 1)
                                              End Sub, Function(frm) Ui.Panel(frm).mcntFPstrMsg <> "ＣＳＶ書き出し中です。") _
           .OnForm(Of Frmプリント範囲)(Sub(frm) Ui.Key(frm, 1)).Run()
        Assert.Equal("フォルダが存在しません。", strPanel)
        Assert.False(Directory.Exists(strDir))
    End Sub

End Class
