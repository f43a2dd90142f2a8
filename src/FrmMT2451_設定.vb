''' <summary>
''' The update screen of the two settings that Load reads from その他名: 999/40 在庫の表示方法
''' (gintSyohnTenpoLock) and 999/80 在庫再計算 (gintZAIKO_GET: 0 none, 1 always, 2 ask).
''' F12 saves them (update, else insert) and sets the globals; F1 goes back.
''' </summary>
Public Class FrmMT2451_設定
    Inherits Form

    Private WithEvents CntHP As New cntHaedPanel.cntHeadPanel With {.Location = New Point(0, 0)}
    ''' <summary>
    ''' WithEvents lets CntFP_cntFkey_Down below bind with Handles. Without it, F1 and F12 presses
    ''' reach no code on this form.
    ''' </summary>
    Private WithEvents CntFP As New cntFkeyPanel.cntFkeyPanel With {.Location = New Point(0, 250)}
    ''' <summary>
    ''' Both boxes take one numeric byte. The recalculation box also has NnsMaxValue 2, which
    ''' matches the 0, 1 and 2 in its label.
    ''' </summary>
    Private ReadOnly txt表示方法 As New NnsTextBox.NnsTextBox With {.Location = New Point(260, 130), .Width = 40, .NnsMaxByte = 1,
        .NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.数字, .NnsMaxValue = 9, .TextAlign = HorizontalAlignment.Right}
    Private ReadOnly txt再計算 As New NnsTextBox.NnsTextBox With {.Location = New Point(260, 170), .Width = 40, .NnsMaxByte = 1,
        .NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.数字, .NnsMaxValue = 2, .TextAlign = HorizontalAlignment.Right}

    Public Sub New()
        Me.ClientSize = New Size(1016, 350)
        Me.StartPosition = FormStartPosition.CenterScreen
        ' KeyPreview lets the form's KeyDown see F1–F12 before the focused text box does.
        Me.KeyPreview = True
        Me.Text = gstrPGMID & "設定"
        Me.Controls.AddRange(New Control() {CntHP, CntFP, txt表示方法, txt再計算,
            New Label With {.Text = "在庫の表示方法:", .Location = New Point(100, 133), .Size = New Size(150, 18), .TextAlign = ContentAlignment.MiddleRight},
            New Label With {.Text = "在庫再計算:", .Location = New Point(100, 173), .Size = New Size(150, 18), .TextAlign = ContentAlignment.MiddleRight},
            New Label With {.Text = "0:しない 1:する 2:確認する", .Location = New Point(310, 173), .AutoSize = True}})
        ' The boxes start from the current globals, so pressing F12 without edits writes the same
        ' values back.
        txt表示方法.Text = CStr(gintSyohnTenpoLock)
        txt再計算.Text = CStr(gintZAIKO_GET)

        CntHP.mcntHP_Init()
        CntHP.mcntHP_NAME(0) = gHeaderTitle & " 設定"
        CntHP.mcntHP_NAME(1) = gstrIni名称
        CntHP.mcntHP_NAME(2) = gstrVER
        CntHP.mcntHP_Disp()
        CntFP.mcntFP_Init()
        CntFP.mcntFPintF_FUNC(0) = True
        CntFP.mcntFPintF_FUNC(1) = True
        CntFP.mcntFPstrL_NAME(1) = "F1"
        CntFP.mcntFPstrB_NAME(1) = "戻る"
        CntFP.mcntFPcolBColor(1) = Color.LightCoral
        CntFP.mcntFPintF_FUNC(12) = True
        CntFP.mcntFPstrL_NAME(12) = "F12"
        CntFP.mcntFPstrB_NAME(12) = "登録"
        CntFP.mcntFPcolBColor(12) = Color.White
        CntFP.cntsubFP_Disp(1)
    End Sub

    Private Sub FrmMT2451_設定_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' F1 to F12 are consecutive in Keys, so the subtraction gives 1 to 12; for example, F12
        ' gives 12. Handled keeps the key from reaching the text box.
        If e.KeyCode >= Keys.F1 AndAlso e.KeyCode <= Keys.F12 Then
            CntFP.cntFkey_Down_Chk(e.KeyCode - Keys.F1 + 1)
            e.Handled = True
        End If
    End Sub

    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        Select Case e
            Case 1
                Me.Close()
            Case 12
                ' Or, not OrElse, runs both checks even when the first one fails. A True from
                ' either shows message 17 when FncGET_MSG finds it, then returns before any write,
                ' so the globals keep their old values.
                If txt表示方法.NnsCheck() Or txt再計算.NnsCheck() Then
                    If gobjCommDB.FncGET_MSG(17, 17) Then CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                    CntFP.cntsubFP_Disp(5)
                    Return
                End If
                ' Both rows are written before any global changes, one call after the other, with
                ' no transaction in this code.
                sub設定登録(40, "在庫の表示方法", CInt(txt表示方法.Text))
                sub設定登録(80, "在庫再計算", CInt(txt再計算.Text))
                ' gobjSyohn keeps its own copy of the display setting, so it is set as well as the
                ' global. The form stays open after saving; only F1 closes it.
                gintSyohnTenpoLock = CInt(txt表示方法.Text)
                gobjSyohn.mintSyohnTenpoLock = gintSyohnTenpoLock
                gintZAIKO_GET = CInt(txt再計算.Text)
        End Select
    End Sub

    ''' <summary>Writes その他名 999/lngSUB (update, else insert).</summary>
    Private Sub sub設定登録(ByVal lngSUB As Long, ByVal strName As String, ByVal intValue As Integer)
        ' One list of name/value pairs serves both statements; NAME appears only in the INSERT.
        Dim objPara() As Object = {"KAISYA", gintIni会社, "SUB", lngSUB, "NAME", strName, "VALUE1", intValue}
        ' A result of 0 from the UPDATE is taken as no 999/SUB row for this company, and only then
        ' is the row inserted. For example, the first save of 80 adds that row with NAME 在庫再計算.
        If gobjCommDB.pfcExecute("UPDATE SNAME SET VALUE1 = :VALUE1 WHERE KAISYA = :KAISYA AND MAIN = 999 AND SUB = :SUB", objPara) = 0 Then
            gobjCommDB.pfcExecute("INSERT INTO SNAME (KAISYA, MAIN, SUB, NAME, VALUE1) VALUES (:KAISYA, 999, :SUB, :NAME, :VALUE1)", objPara)
        End If
    End Sub
End Class
