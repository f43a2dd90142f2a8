Namespace cls共通処理

    ''' <summary>
    ''' The range screen: item rows, check groups and radio groups laid out from the arrays the host
    ''' hands it, the header and key panels, and the events the host handles.
    ''' </summary>
    Public Class Frmプリント範囲
        Inherits Form

        ''' <summary>
        ''' ShownGo and then Disp_New_Go are raised together each time Shown fires. The integer
        ''' events carry an item slot (1 to 23), a function-key number, or a group entry number (1
        ''' to 8).
        ''' </summary>
        Public Event Frmプリント範囲_ShownGo()
        Public Event Frmプリント範囲_Disp_New_Go()
        ''' <summary>
        ''' Out carries the key number for every function key other than 3 and 13, and is raised
        ''' only after the visible boxes have been checked into mblnERR_On.
        ''' </summary>
        Public Event Frmプリント範囲_Out(ByVal e As Integer)
        Public Event Frmプリント範囲_TxtIn(ByVal e As Integer)
        Public Event Frmプリント範囲_Lost(ByVal e As Integer)
        ''' <summary>
        ''' Got carries the slot, or 100 plus the free-selection number when the slot is a free one
        ''' (mintFlag 10 or 11). Slot 1 gives 101, and slot 19 gives 105.
        ''' </summary>
        Public Event Frmプリント範囲_Got(ByVal e As Integer)
        Public Event Frmプリント範囲_Txtchg(ByVal e As Integer)
        Public Event Frmプリント範囲_Rbn1Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Rbn2Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Rbn3Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Chk1Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Chk2chg(ByVal e As Integer)

        ''' <summary>
        ''' Shared state the host sets or reads. gobjCommDB supplies the message used by the staff
        ''' change.
        ''' </summary>
        Public mcnnMate As OracleConnection
        Public gobjCommDB As clsCommDB.clsCommDB
        Public mstr画面定義_File As String = ""
        Public gudtCommandData() As udtCommandData
        ''' <summary>
        ''' Indexed by slot 1 to 23 in mstrItem order. It must be filled before Load, which reads
        ''' every slot.
        ''' </summary>
        Public gudt項目Data() As udt項目Data
        ''' <summary>
        ''' Check groups are read at indexes 1 and 2, and radio groups at indexes 1 to 3.
        ''' </summary>
        Public gudtチェックボックス項目Data() As udtチェック項目Data
        Public gudtラジオボックス項目Data() As udtチェック項目Data
        Public WithEvents CntHP As New cntHaedPanel.cntHeadPanel
        Public WithEvents CntFP As New cntFkeyPanel.cntFkeyPanel
        ''' <summary>
        ''' Entries 1 to 24 are handed to the key panel by subFkey_Function; entry 0 is not read.
        ''' </summary>
        Public Fkey(24) As Boolean
        ''' <summary>
        ''' Set to True when key 3 restores the initial values. It is not cleared anywhere in this
        ''' form.
        ''' </summary>
        Public mblnChk_Cancel As Boolean
        Public intIn処理店舗 As Integer
        ''' <summary>
        ''' Copied from mdl共通 at Load and replaced by a staff code accepted through key 13.
        ''' </summary>
        Public glngIni担当者 As Long
        ''' <summary>
        ''' Cleared and re-derived on every function key other than 3 and 13, just before Out is
        ''' raised.
        ''' </summary>
        Public mblnERR_On As Boolean
        Public gdtbTenpo As DataTable

        ''' <summary>
        ''' The five list forms are created once with this form and kept, so their checks survive
        ''' between openings. sub自由選択 picks one by free-selection number 1 to 5.
        ''' </summary>
        Public gFrm店舗選択 As New Frm選択(1)
        Public gFrm部門選択 As New Frm選択(2)
        Public gFrm仕入選択 As New Frm選択(3)
        Public gFrmメーカー選択 As New Frm選択(4)
        Public gFrm季節選択 As New Frm選択(5)

        ''' <summary>
        ''' These fields are filled by name through reflection: "lbl", "txt" and "Nm" are joined
        ''' with an mstrItem entry and From or To. Renaming a field or an mstrItem entry makes
        ''' GetField return Nothing, and the row build then fails.
        ''' </summary>
        Public lbl店舗, lbl店舗NmFrom, lbl店舗NmTo As Label, txt店舗From, txt店舗To As NnsTextBox.NnsTextBox
        Public lbl年月, lbl年月NmFrom, lbl年月NmTo As Label, txt年月From, txt年月To As NnsTextBox.NnsTextBox
        Public lbl日付, lbl日付NmFrom, lbl日付NmTo As Label, txt日付From, txt日付To As NnsTextBox.NnsTextBox
        Public lbl大分類, lbl大分類NmFrom, lbl大分類NmTo As Label, txt大分類From, txt大分類To As NnsTextBox.NnsTextBox
        Public lbl分類, lbl分類NmFrom, lbl分類NmTo As Label, txt分類From, txt分類To As NnsTextBox.NnsTextBox
        Public lbl部門, lbl部門NmFrom, lbl部門NmTo As Label, txt部門From, txt部門To As NnsTextBox.NnsTextBox
        Public lbl仕入先, lbl仕入先NmFrom, lbl仕入先NmTo As Label, txt仕入先From, txt仕入先To As NnsTextBox.NnsTextBox
        Public lblメーカー, lblメーカーNmFrom, lblメーカーNmTo As Label, txtメーカーFrom, txtメーカーTo As NnsTextBox.NnsTextBox
        Public lbl商品, lbl商品NmFrom, lbl商品NmTo As Label, txt商品From, txt商品To As NnsTextBox.NnsTextBox
        Public lbl得意先, lbl得意先NmFrom, lbl得意先NmTo As Label, txt得意先From, txt得意先To As NnsTextBox.NnsTextBox
        Public lbl担当者, lbl担当者NmFrom, lbl担当者NmTo As Label, txt担当者From, txt担当者To As NnsTextBox.NnsTextBox
        Public lblクラス, lblクラスNmFrom, lblクラスNmTo As Label, txtクラスFrom, txtクラスTo As NnsTextBox.NnsTextBox
        Public lbl委託, lbl委託NmFrom, lbl委託NmTo As Label, txt委託From, txt委託To As NnsTextBox.NnsTextBox
        Public lblレポート, lblレポートNmFrom, lblレポートNmTo As Label, txtレポートFrom, txtレポートTo As NnsTextBox.NnsTextBox
        Public lblレジ, lblレジNmFrom, lblレジNmTo As Label, txtレジFrom, txtレジTo As NnsTextBox.NnsTextBox
        Public lbl品番, lbl品番NmFrom, lbl品番NmTo As Label, txt品番From, txt品番To As NnsTextBox.NnsTextBox
        Public lblカラー, lblカラーNmFrom, lblカラーNmTo As Label, txtカラーFrom, txtカラーTo As NnsTextBox.NnsTextBox
        Public lblサイズ, lblサイズNmFrom, lblサイズNmTo As Label, txtサイズFrom, txtサイズTo As NnsTextBox.NnsTextBox
        Public lbl季節, lbl季節NmFrom, lbl季節NmTo As Label, txt季節From, txt季節To As NnsTextBox.NnsTextBox
        Public lbl年月日, lbl年月日NmFrom, lbl年月日NmTo As Label, txt年月日From, txt年月日To As NnsTextBox.NnsTextBox
        Public lbl年月日２, lbl年月日２NmFrom, lbl年月日２NmTo As Label, txt年月日２From, txt年月日２To As NnsTextBox.NnsTextBox
        Public lbl年月日３, lbl年月日３NmFrom, lbl年月日３NmTo As Label, txt年月日３From, txt年月日３To As NnsTextBox.NnsTextBox
        Public lbl年月日４, lbl年月日４NmFrom, lbl年月日４NmTo As Label, txt年月日４From, txt年月日４To As NnsTextBox.NnsTextBox

        ''' <summary>
        ''' Filled by reflection under the name kind &amp; group &amp; "_" &amp; entry, for example
        ''' rbn2_5. Check groups exist for 1 and 2 only, and radio groups for 1 to 3.
        ''' </summary>
        Public chk1_1, chk1_2, chk1_3, chk1_4, chk1_5, chk1_6, chk1_7, chk1_8 As CheckBox
        Public chk2_1, chk2_2, chk2_3, chk2_4, chk2_5, chk2_6, chk2_7, chk2_8 As CheckBox
        Public rbn1_1, rbn1_2, rbn1_3, rbn1_4, rbn1_5, rbn1_6, rbn1_7, rbn1_8 As RadioButton
        Public rbn2_1, rbn2_2, rbn2_3, rbn2_4, rbn2_5, rbn2_6, rbn2_7, rbn2_8 As RadioButton
        Public rbn3_1, rbn3_2, rbn3_3, rbn3_4, rbn3_5, rbn3_6, rbn3_7, rbn3_8 As RadioButton

        ''' <summary>The names of the item slots 1 to 23, as the controls are named.</summary>
        Private Shared ReadOnly mstrItem() As String = {"", "店舗", "年月", "日付", "大分類", "分類", "部門", "仕入先", "メーカー", "商品",
            "得意先", "担当者", "クラス", "委託", "レポート", "レジ", "品番", "カラー", "サイズ", "季節", "年月日", "年月日２", "年月日３", "年月日４"}

        ''' <summary>The free-selection number k of a slot (Got raises 100 + k), 0 for none.</summary>
        Private Shared Function fnc自由選択No(ByVal intSlot As Integer) As Integer
            ' The result is the position in the list. Slot 1 gives 1, slot 6 gives 2, slot 7 gives
            ' 3, slot 8 gives 4 and slot 19 gives 5. Any slot not listed gives -1, which callers
            ' must test for with > 0.
            Return Array.IndexOf(New Integer() {0, 1, 6, 7, 8, 19}, intSlot)
        End Function

        ''' <summary>
        ''' KeyPreview lets the form's KeyDown see F1 to F12 before the focused box does. The key
        ''' panel sits at y 610, below the item rows.
        ''' </summary>
        Public Sub New()
            Me.Size = New Size(1024, 740)
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.KeyPreview = True
            CntHP.Location = New Point(0, 0)
            CntFP.Location = New Point(0, 610)
            Me.Controls.Add(CntHP)
            Me.Controls.Add(CntFP)
        End Sub

        ''' <summary>
        ''' Rows must be built before the groups and before sub初期値, because sub初期値 finds every
        ''' control through its field and an unbuilt field is still Nothing.
        ''' </summary>
        Private Sub Frmプリント範囲_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            glngIni担当者 = mdl共通.glngIni担当者
            gdtbTenpo = gobjTenpo.Fnc一覧_Get()
            For intSlot As Integer = 1 To mstrItem.Length - 1
                sub項目作成(intSlot)
            Next
            For intG As Integer = 1 To 2
                subグループ作成("chk", intG, gudtチェックボックス項目Data(intG))
            Next
            For intG As Integer = 1 To 3
                subグループ作成("rbn", intG, gudtラジオボックス項目Data(intG))
            Next
            ' Setting the initial texts fires TextChanged, so name lookups run and the host
            ' already gets Txtchg events during Load.
            sub初期値()
        End Sub

        Private Sub Frmプリント範囲_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
            RaiseEvent Frmプリント範囲_ShownGo()
            RaiseEvent Frmプリント範囲_Disp_New_Go()
        End Sub

        ''' <summary>
        ''' Stores the control in the public field of that exact name and puts it on the form. An
        ''' unknown name makes GetField return Nothing, and SetValue then throws.
        ''' </summary>
        Private Sub subSetField(ByVal strName As String, ByVal objControl As Control)
            GetType(Frmプリント範囲).GetField(strName).SetValue(Me, objControl)
            Me.Controls.Add(objControl)
        End Sub

        ''' <summary>
        ''' Reads a control back by field name. The result is Nothing until the row or group that
        ''' owns the field has been built.
        ''' </summary>
        Private Function fncField(ByVal strName As String) As Object
            Return GetType(Frmプリント範囲).GetField(strName).GetValue(Me)
        End Function

        ''' <summary>Builds the row of item slot intSlot: caption, From box and name, separator, To box and name.</summary>
        Private Sub sub項目作成(ByVal intSlot As Integer)
            Dim udtData As udt項目Data = gudt項目Data(intSlot)
            Dim strName As String = mstrItem(intSlot)
            ' A mintFlag of 0 hides the row, and 10 or 11 make a read-only free-selection row. The
            ' To box appears only when mintFlag is 1 and mintToTxtFlag is 1.
            Dim blnShow As Boolean = udtData.mintFlag <> 0
            Dim blnFree As Boolean = udtData.mintFlag = 10 OrElse udtData.mintFlag = 11
            Dim blnTo As Boolean = udtData.mintFlag = 1 AndAlso udtData.mintToTxtFlag = 1
            ' A width of 8 px per byte plus 12, with at least 2 bytes. A 4-byte code gives 44 px,
            ' and 0 or 1 byte gives 28 px.
            Dim intWidth As Integer = Math.Max(udtData.mintNnsMaxByte, 2) * 8 + 12
            Dim intX As Integer = udtData.mintPosX
            Dim intY As Integer = udtData.mintPosY

            ' The caption ends 5 px left of the From box and is right-aligned toward it.
            subSetField("lbl" & strName, New Label With {.Text = udtData.mstrName.Trim, .Location = New Point(intX - 130, intY + 3),
                        .Size = New Size(125, 18), .TextAlign = ContentAlignment.MiddleRight, .Visible = blnShow})
            ' intX walks right across the row. With x 200 and width 44, the From box runs 200 to
            ' 244, its name label starts at 246, the separator sits at 388 and the To box at 410.
            For intSide As Integer = 0 To 1
                Dim strSide As String = If(intSide = 0, "From", "To")
                Dim blnSide As Boolean = If(intSide = 0, blnShow, blnTo)
                ' TabIndex is mintIndex * 2 plus the side, so index 3 gives 6 for From and 7 for
                ' To, and From always precedes To.
                Dim txtBox As New NnsTextBox.NnsTextBox With {.Location = New Point(intX, intY), .Size = New Size(intWidth, 20),
                    .NnsMaxByte = udtData.mintNnsMaxByte, .Visible = blnSide, .ReadOnly = blnFree,
                    .TabIndex = udtData.mintIndex * 2 + intSide, .TabStop = udtData.mintTabStop <> 0}
                ' Slot 16, rows with mintNoteFlag 2 and free rows keep free text. Every other box
                ' takes right-aligned digits only.
                If intSlot <> 16 AndAlso udtData.mintNoteFlag <> 2 AndAlso Not blnFree Then
                    txtBox.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.数字
                    ' The largest code that fits the byte count: 5 bytes give 99999. The cap of 18
                    ' digits keeps the value under Long's limit, so subBox_Changed can still parse
                    ' it.
                    txtBox.NnsMaxValue = CDec(10 ^ Math.Min(udtData.mintNnsMaxByte, 18)) - 1
                    txtBox.TextAlign = HorizontalAlignment.Right
                End If
                subSetField("txt" & strName & strSide, txtBox)
                ' The name label is 560 px wide on free rows, where it lists the chosen names, and
                ' 140 px otherwise. It is hidden when mintHome is 999, unless the row is free.
                Dim lblName As New Label With {.Location = New Point(intX + intWidth + 2, intY + 1), .Size = New Size(If(blnFree, 560, 140), 18),
                    .BorderStyle = BorderStyle.Fixed3D, .Visible = blnSide AndAlso (udtData.mintHome <> 999 OrElse blnFree)}
                subSetField("lbl" & strName & "Nm" & strSide, lblName)
                ' A per-pass copy is needed because a For loop's variable is a single variable
                ' shared by every closure. Without the copy, both handlers would see its final
                ' value, 2.
                Dim intSideNo As Integer = intSide
                AddHandler txtBox.Enter, Sub() subBox_Enter(intSlot)
                AddHandler txtBox.Leave, Sub() RaiseEvent Frmプリント範囲_Lost(intSlot)
                AddHandler txtBox.TextChanged, Sub() subBox_Changed(intSlot, intSideNo)
                ' The Enter key in a box is passed to the host as TxtIn with the slot. The key
                ' itself is not marked handled.
                AddHandler txtBox.KeyDown, Sub(o As Object, k As KeyEventArgs) If k.KeyCode = Keys.Enter Then RaiseEvent Frmプリント範囲_TxtIn(intSlot)
                intX += intWidth + 144
                If intSide = 0 Then
                    ' The separator is added straight to the form and kept in no field, so nothing
                    ' later can reach it.
                    Me.Controls.Add(New Label With {.Text = "～", .Location = New Point(intX, intY + 3), .Size = New Size(20, 18), .Visible = blnTo})
                    intX += 22
                End If
            Next
            ' On a free row the From name label acts as a button that opens the slot's check list.
            If blnFree Then
                AddHandler DirectCast(fncField("lbl" & strName & "NmFrom"), Label).Click, Sub() sub自由選択(intSlot)
            End If
        End Sub

        ''' <summary>
        ''' The row's memo goes to the key panel's message area (display mode 5) before the host
        ''' hears of the focus.
        ''' </summary>
        Private Sub subBox_Enter(ByVal intSlot As Integer)
            CntFP.mcntFPstrMsg = If(gudt項目Data(intSlot).mstrMemo1, "").Trim
            CntFP.cntsubFP_Disp(5)
            Dim intFree As Integer = fnc自由選択No(intSlot)
            Dim blnFree As Boolean = gudt項目Data(intSlot).mintFlag = 10 OrElse gudt項目Data(intSlot).mintFlag = 11
            ' The host gets 100 plus the free number only when the row is free and the slot has a
            ' list. Every other box reports its plain slot.
            RaiseEvent Frmプリント範囲_Got(If(blnFree AndAlso intFree > 0, 100 + intFree, intSlot))
        End Sub

        ''' <summary>Shows the master name of the code typed in, then tells the host.</summary>
        Private Sub subBox_Changed(ByVal intSlot As Integer, ByVal intSide As Integer)
            Dim strName As String = mstrItem(intSlot)
            Dim strSide As String = If(intSide = 0, "From", "To")
            Dim lngCD As Long
            Dim objMaster As clsMaster = Nothing
            ' mintHome chooses the master that names the code. Any value not listed leaves
            ' objMaster as Nothing, so the name label is left untouched.
            Select Case gudt項目Data(intSlot).mintHome
                Case 3 : objMaster = gobjTenpo
                Case 5 : objMaster = gobjBumon
                Case 6 : objMaster = gobjBunri
                Case 8 : objMaster = gobjSiire
                Case 9 : objMaster = gobjMaker
                Case 14 : objMaster = gobjTanto
                Case 101 : objMaster = gobjSyohn
            End Select
            Dim lblName As Label = fncField("lbl" & strName & "Nm" & strSide)
            If objMaster IsNot Nothing AndAlso gudt項目Data(intSlot).mintFlag = 1 Then
                ' Text that does not parse as a Long, empty text included, blanks the name.
                ' Otherwise the label gets whatever the master returns for that code.
                lblName.Text = If(Long.TryParse(fncField("txt" & strName & strSide).Text, lngCD), objMaster.Fnc名称_Get(lngCD), "")
            End If
            ' Raised for every change, whether or not a name lookup ran.
            RaiseEvent Frmプリント範囲_Txtchg(intSlot)
        End Sub

        ''' <summary>Builds check group (chk) or radio group (rbn) intG from its data.</summary>
        Private Sub subグループ作成(ByVal strKind As String, ByVal intG As Integer, ByVal udtData As udtチェック項目Data)
            ' The group box shows only when mintFlag is 1. Each of its 8 buttons reads its text,
            ' position and visibility from fields named by entry number, so entry 3 reads
            ' mstrchkNm3, mintchkNm3_X, mintchkNm3_Y and mblnchkNm3Flag.
            Dim gbx As New GroupBox With {.Text = If(udtData.mstrGbxNm, "").Trim, .Location = New Point(udtData.mintLocationX, udtData.mintLocationY),
                .Size = New Size(udtData.mintSizeWidth, udtData.mintSizeHeight), .Visible = udtData.mintFlag = 1}
            Me.Controls.Add(gbx)
            For intK As Integer = 1 To 8
                ' A per-pass copy so each handler reports its own entry, not the loop's final
                ' value.
                Dim intEntry As Integer = intK
                ' The DirectCast gives both branches the common type ButtonBase.
                Dim btn As ButtonBase = If(strKind = "chk", New CheckBox, DirectCast(New RadioButton, ButtonBase))
                btn.Text = fncData(udtData, "mstrchkNm" & intK)
                btn.Location = New Point(fncData(udtData, "mintchkNm" & intK & "_X"), fncData(udtData, "mintchkNm" & intK & "_Y"))
                btn.AutoSize = True
                btn.Visible = fncData(udtData, "mblnchkNm" & intK & "Flag")
                GetType(Frmプリント範囲).GetField(strKind & intG & "_" & intK).SetValue(Me, btn)
                ' Radio buttons in one group box exclude each other, and each group has its own
                ' box, so the three radio groups stay independent.
                gbx.Controls.Add(btn)
                If strKind = "chk" Then
                    AddHandler DirectCast(btn, CheckBox).CheckedChanged, Sub() If intG = 1 Then RaiseEvent Frmプリント範囲_Chk1Chg(intEntry) Else RaiseEvent Frmプリント範囲_Chk2chg(intEntry)
                Else
                    ' CheckedChanged fires for the button turned off as well as the one turned on,
                    ' so one switch raises two events for the group.
                    AddHandler DirectCast(btn, RadioButton).CheckedChanged,
                        Sub()
                            Select Case intG
                                Case 1 : RaiseEvent Frmプリント範囲_Rbn1Chg(intEntry)
                                Case 2 : RaiseEvent Frmプリント範囲_Rbn2Chg(intEntry)
                                Case 3 : RaiseEvent Frmプリント範囲_Rbn3Chg(intEntry)
                            End Select
                        End Sub
                End If
            Next
        End Sub

        ''' <summary>
        ''' Reads a field of the structure by name and returns it boxed. An unknown name makes
        ''' GetField return Nothing, and the read throws.
        ''' </summary>
        Private Shared Function fncData(ByVal udtData As udtチェック項目Data, ByVal strField As String) As Object
            Return GetType(udtチェック項目Data).GetField(strField).GetValue(udtData)
        End Function

        ''' <summary>Puts the initial values of the definition back into every box, check and radio.</summary>
        Private Sub sub初期値()
            For intSlot As Integer = 1 To mstrItem.Length - 1
                With gudt項目Data(intSlot)
                    ' Slot 16 takes its string initial values. Every other slot shows its Long
                    ' initial value as digits, so 0 appears as "0".
                    fncField("txt" & mstrItem(intSlot) & "From").Text = If(intSlot = 16, If(.mstrInitFrom, "").Trim, CStr(.mlngInitFrom))
                    fncField("txt" & mstrItem(intSlot) & "To").Text = If(intSlot = 16, If(.mstrInitTo, "").Trim, CStr(.mlngInitTo))
                End With
            Next
            For intG As Integer = 1 To 3
                For intK As Integer = 1 To 8
                    ' Group 3 exists only for radio buttons, so checks are set for groups 1 and 2
                    ' alone.
                    If intG <= 2 Then
                        DirectCast(fncField("chk" & intG & "_" & intK), CheckBox).Checked = fncData(gudtチェックボックス項目Data(intG), "mblnchkNm" & intK & "_Chk")
                    End If
                    ' Setting a radio button to True clears the others in its box. If the data
                    ' marks several entries, the highest marked entry ends up checked.
                    DirectCast(fncField("rbn" & intG & "_" & intK), RadioButton).Checked = fncData(gudtラジオボックス項目Data(intG), "mblnchkNm" & intK & "_Chk")
                Next
            Next
        End Sub

        ''' <summary>Hands Fkey() to the key panel.</summary>
        Public Sub subFkey_Function()
            ' The host must call this after changing Fkey. The panel's flags are copied one by one
            ' and then redrawn in display mode 1.
            For intI As Integer = 1 To 24
                CntFP.mcntFPintF_FUNC(intI) = Fkey(intI)
            Next
            CntFP.cntsubFP_Disp(1)
        End Sub

        Private Sub Frmプリント範囲_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
            If e.KeyCode >= Keys.F1 AndAlso e.KeyCode <= Keys.F12 Then
                ' F1 to F12 become keys 1 to 12, and Shift adds 12, so Shift+F1 gives 13, the
                ' staff change. Handled keeps the key from the focused box.
                CntFP.cntFkey_Down_Chk(e.KeyCode - Keys.F1 + 1 + If(e.Shift, 12, 0))
                e.Handled = True
            End If
        End Sub

        ''' <summary>
        ''' The key panel raises the key number back here after cntFkey_Down_Chk.
        ''' </summary>
        Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
            Select Case e
                Case 3
                    ' Restores the definition's values, which fires Txtchg for every box again.
                    sub初期値()
                    mblnChk_Cancel = True
                Case 13
                    sub担当者変更()
                Case Else
                    mblnERR_On = False
                    For intSlot As Integer = 1 To mstrItem.Length - 1
                        For Each strSide As String In {"From", "To"}
                            Dim txtBox As NnsTextBox.NnsTextBox = fncField("txt" & mstrItem(intSlot) & strSide)
                            ' Every visible box is checked, not only up to the first error. Any
                            ' box whose NnsCheck returns True marks the screen as in error.
                            If txtBox.Visible AndAlso txtBox.NnsCheck() Then mblnERR_On = True
                        Next
                    Next
                    ' Out is raised even when an error was found, so the host must test mblnERR_On
                    ' itself.
                    RaiseEvent Frmプリント範囲_Out(e)
            End Select
        End Sub

        ''' <summary>Asks a staff code; one in TANTO becomes the staff of the header.</summary>
        Private Sub sub担当者変更()
            Dim lngCD As Long
            Dim strCD As String = fnc担当者入力()
            ' A code is accepted only when it parses and the staff master returns a non-empty
            ' name. The header's field 8 then shows it in five digits, so 42 shows as "00042".
            If Long.TryParse(strCD, lngCD) AndAlso gobjTanto.Fnc名称_Get(lngCD) <> "" Then
                glngIni担当者 = lngCD
                CntHP.mcntHP_NAME(8) = Format(lngCD, "00000")
                CntHP.mcntHP_Disp()
            ElseIf strCD <> "" AndAlso gobjCommDB.FncGET_MSG(17, 17) Then
                CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                CntFP.cntsubFP_Disp(5)
            End If
        End Sub

        ''' <summary>A small dialog that asks the staff code; "" when cancelled.</summary>
        Private Function fnc担当者入力() As String
            Using frm As New Form With {.Text = "担当者", .ClientSize = New Size(260, 90), .StartPosition = FormStartPosition.CenterParent,
                                         .FormBorderStyle = FormBorderStyle.FixedDialog, .MaximizeBox = False, .MinimizeBox = False}
                ' The box starts with the current staff code, so OK without typing keeps that
                ' code.
                Dim txtCD As New TextBox With {.Text = CStr(glngIni担当者), .Location = New Point(10, 30), .Width = 240}
                Dim btnOK As New Button With {.Text = "OK", .Location = New Point(90, 60), .DialogResult = DialogResult.OK}
                Dim btnCancel As New Button With {.Text = "取消", .Location = New Point(175, 60), .DialogResult = DialogResult.Cancel}
                frm.Controls.AddRange(New Control() {New Label With {.Text = "担当者コードを入力してください。", .Location = New Point(10, 8), .AutoSize = True}, txtCD, btnOK, btnCancel})
                ' Enter answers OK and Esc answers the cancel button, both through DialogResult.
                ' Using disposes the dialog afterward.
                frm.AcceptButton = btnOK
                frm.CancelButton = btnCancel
                Return If(frm.ShowDialog(Me) = DialogResult.OK, txtCD.Text.Trim, "")
            End Using
        End Function

        ''' <summary>
        ''' Lets the host open slot 1's list (free number 1) without the label click.
        ''' </summary>
        Public Sub Sub店舗自由選択()
            sub自由選択(1)
        End Sub

        ''' <summary>
        ''' Lets the host open slot 19's list (free number 5).
        ''' </summary>
        Public Sub Sub季節自由選択()
            sub自由選択(19)
        End Sub

        ''' <summary>Opens the check list of a free-selection slot and lists the chosen names.</summary>
        Private Sub sub自由選択(ByVal intSlot As Integer)
            ' The free number selects the list form, so slot 7 gives 3, the 仕入 form. Only slots
            ' with a free number can get here without an index error.
            Dim frm As Frm選択 = {Nothing, gFrm店舗選択, gFrm部門選択, gFrm仕入選択, gFrmメーカー選択, gFrm季節選択}(fnc自由選択No(intSlot))
            frm.ShowDialog()
            ' The label is refreshed whatever the dialog returned. A cancel leaves mstr選択名称 at its
            ' last 決定, so the label keeps the previous names.
            DirectCast(fncField("lbl" & mstrItem(intSlot) & "NmFrom"), Label).Text = frm.mstr選択名称
        End Sub
    End Class

End Namespace
