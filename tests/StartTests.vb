Imports System.IO

''' <summary>J1 start, J2 F1 ends, J10 F3 and Shift+F1 on the range screen.</summary>
Public Class StartTests

    ''' <summary>
    ''' Ui's constructor deletes this file before each run, so it exists afterwards only if the
    ''' program writes it.
    ''' </summary>
    Private Shared ReadOnly DefinitionFile As String = Path.Combine(Ui.Bin, "INI", "MT2451_速報在庫一覧表.xml")

    <Fact>
    Public Sub Start_ShowsRangeScreenWithDefaults_AndWritesTheDefinition()
        Dim strSeen As New List(Of String)
        Dim run As New Ui()
        run.OnForm(Of Frmプリント範囲)(
            Sub(frm)
                strSeen.Add(frm.CntHP.mcntHP_NAME(0) & "/" & frm.CntHP.mcntHP_NAME(1) & "/" & frm.CntHP.mcntHP_NAME(8))
                strSeen.Add(frm.txt店舗From.Text & "-" & frm.txt店舗To.Text & "/" & frm.txt商品To.Text)
                strSeen.Add(frm.chk2_1.Text & "/" & frm.rbn1_1.Checked & "/" & frm.txt年月From.Visible)
                ' Typing store code 2 fills the store name label, which is checked as "駅前店".
                frm.txt店舗From.Text = "2"
                strSeen.Add(frm.lbl店舗NmFrom.Text)
                Ui.Key(frm, 1)
            End Sub).Run()
        Assert.Equal({"速報在庫一覧表/サンプル商事株式会社/00001", "0-99999/9999999999999", "在庫０を対象とする/True/False", "駅前店"}, strSeen)
        Assert.Contains("<Xml店舗>", File.ReadAllText(DefinitionFile, Text.Encoding.GetEncoding("Shift_JIS")))
    End Sub

    <Fact>
    Public Sub BrokenDefinition_GivesMessage90_AndCloses()
        Dim run As New Ui()
        ' The file is written after the constructor has deleted it and before Run, so the program
        ' reads this broken content when it starts.
        File.WriteAllText(DefinitionFile, "<XmlData><Xml店舗>Dummy,店舗</Xml店舗></XmlData>")
        ' The only step answers the message box, because the range screen is never expected.
        run.Answer().Run()
        Assert.Contains("画面定義ファイルが壊れています。", run.Messages(0))
        Assert.Null(Ui.Top(Of Frmプリント範囲))
    End Sub

    <Fact>
    Public Sub ShiftF1_ChangesTheStaff_AndF1_WritesItBack()
        Dim strStaff As String = ""
        Dim run As New Ui()
        ' Key 13 (Shift+F1) opens a plain dialog, and "2" is typed into its first text box.
        run.OnForm(Of Frmプリント範囲)(Sub(frm) Ui.Key(frm, 13)) _
          .OnForm(Of Form)(Sub(frm)
                                   Ui.Controls(Of TextBox)(frm).First.Text = "2"
                                   Ui.Controls(Of Button)(frm).First(Function(b) b.Text = "OK").PerformClick()
                               End Sub) _
          .OnForm(Of Frmプリント範囲)(Sub(frm)
                                         strStaff = frm.CntHP.mcntHP_NAME(8)
                                         Ui.Key(frm, 1)
                                     End Sub, Function(frm) frm.CntHP.mcntHP_NAME(8) <> "00001").Run()
        Assert.Equal("00002", strStaff)
        ' The constructor copies a fresh 初期設定.xml, so "00002" can only come from F1 writing it
        ' back.
        Assert.Contains("<Xml担当者>00002</Xml担当者>", File.ReadAllText(Path.Combine(Ui.Bin, "INI", "初期設定.xml"), Text.Encoding.GetEncoding("Shift_JIS")))
    End Sub

    <Fact>
    Public Sub F3_PutsTheInitialValuesBack()
        Dim strSeen As String = ""
        Dim run As New Ui()
        run.OnForm(Of Frmプリント範囲)(
            Sub(frm)
                frm.txt部門From.Text = "20"
                frm.chk2_1.Checked = True
                frm.rbn1_3.Checked = True
                Ui.Key(frm, 3)
                ' This is read right after key 3, which should have undone the three changes made
                ' just before it.
                strSeen = frm.txt部門From.Text & "/" & frm.chk2_1.Checked & "/" & frm.rbn1_1.Checked & "/" & frm.mblnChk_Cancel
                Ui.Key(frm, 1)
            End Sub).Run()
        ' rbn1_3 was checked before F3, so rbn1_1 being True again shows the reset.
        Assert.Equal("0/False/True/True", strSeen)
    End Sub

End Class
