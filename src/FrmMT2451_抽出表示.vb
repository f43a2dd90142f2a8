' Shows the rows of the shared extract table gdtbMain in a grid, together with the filter and sort
' conditions the user chose on the print range form. The function key panel lets the user leave,
' preview, print, save as PDF or write a CSV file. Load copies those conditions from gFrmプリント範囲
' into this form's labels and sets the grid's column headers and visibility from the report header
' data and the store list; Shown then builds the title, the header panel and the key panel, and
' binds the grid. Key presses are passed to CntFP1, which raises cntFkey_Down: keys 5 to 7 set
' gintPrintType before opening the report form modally, and F7 first asks for a file through
' fncPDFFile_Out. CSV export fills gobjCommDB's CSV settings and runs its dialog, then writes a
' heading line, a column title line and one line per table row, stopping at the first failed
' write.
Imports System.io
Imports System.Data.OracleClient
Imports ActiveReports
Imports cls共通処理
Imports clsCommDB
Imports cntHaedPanel
Imports cntFkeyPanel

''' <summary>
''' Holds almost no state of its own. Everything it shows comes from globals that must be filled
''' before it opens: gdtbMain, gudt項目Data, gudt帳票ヘッダー項目Data, gudtTenpo, gintTenpo_Max and the
''' still-open gFrmプリント範囲.
''' </summary>
Public Class FrmMT2451_抽出表示

    '共通宣言

#Region " ■■■■■■■■■■　変数宣言　■■■■■■■■■■ "

    ''' <summary>
    ''' This form's copy of the function key enable flags. Indexes 1 to 24 stand for F1 to F24;
    ''' index 0 is never copied to or from the panel.
    ''' </summary>
    Dim Fkey(24) As Boolean        'Fキーの制御

    Public strPrinter As String = ""

#End Region

#Region " ■■■■■■■■■■　フォームロード　■■■■■■■■■■ "

    Private Sub FrmMT2451_抽出表示_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The header labels are filled before the grid columns, and both run before Shown binds
        ' the data.
        SubHead_SET()           'ヘッダーコントロール設定
        SubDgv_SET()
    End Sub

#End Region

#Region " ■■■■■■■■■■　各コントロール処理　■■■■■■■■■■ "

    '******************************************************************************
    'ルーチン名    SubHead_SET()
    '機能          ヘッダーコントロール設定処理
    '入力          なし
    '出力          なし
    '機能説明
    '備考          
    '******************************************************************************
    Private Sub SubHead_SET()
        ' Reads the live controls of the print range form, so that form must still exist and still
        ' hold the user's entries while this form loads.
        With gFrmプリント範囲

            '店舗
            If gudt項目Data(1).mintFlag = 1 Then
                '項目名称設定
                Me.lblTENPO.Text = Replace(.lbl店舗.Text, "*", "")
                '入力パラメータ
                Me.txtTenpo_F.Text = .txt店舗From.Text
                ' With flag 1, the item shows both the entered code and its looked-up name. The
                ' "*" marker is stripped from the caption so that only the item name appears.
                Me.lblTenpo_F.Text = .lbl店舗NmFrom.Text
                '項目表示
                Me.lblTENPO.Visible = True
                Me.txtTenpo_F.Visible = True
                Me.lblTenpo_F.Visible = True

                ' The To controls are filled and shown only when the source form shows its own To
                ' box, that is, when a range was entered. Otherwise they are left as they are.
                If .txt店舗To.Visible Then
                    Me.txtTenpo_T.Text = .txt店舗To.Text
                    Me.lblTenpo_T.Text = .lbl店舗NmTo.Text
                    Me.lblTenpoKara.Visible = True
                    Me.txtTenpo_T.Visible = True
                    Me.lblTenpo_T.Visible = True
                End If
            ElseIf gudt項目Data(1).mintFlag = 10 Or gudt項目Data(1).mintFlag = 11 Then
                '項目名称設定
                Me.lblTENPO.Text = Replace(.lbl店舗.Text, "*", "")
                '項目表示
                Me.lblTENPO.Visible = True
                '入力パラメータ
                Me.lblTenpo_F.Left = 84
                ' Flags 10 and 11 show only the name, with no code box. The name label therefore
                ' moves left to x=84 and widens to 695 to take the whole row.
                Me.lblTenpo_F.Width = 695
                Me.lblTenpo_F.Text = .lbl店舗NmFrom.Text
                Me.lblTenpo_F.Visible = True
            End If

            '分類
            If gudt項目Data(5).mintFlag = 1 Then
                '項目名称設定
                Me.lblBUNRI.Text = Replace(.lbl分類.Text, "*", "")
                '入力パラメータ
                Me.txtBUNRI_F.Text = .txt分類From.Text
                ' Same pattern as the 店舗 block, keyed by gudt項目Data(5). Unlike 店舗, any flag other
                ' than 1 leaves the row hidden; there is no name-only case.
                Me.lblBUNRI_F.Text = .lbl分類NmFrom.Text
                '項目表示
                Me.lblBUNRI.Visible = True
                Me.txtBUNRI_F.Visible = True
                Me.lblBUNRI_F.Visible = True

                If .txt分類To.Visible Then
                    Me.txtBUNRI_T.Text = .txt分類To.Text
                    Me.lblBUNRI_T.Text = .lbl分類NmTo.Text
                    Me.lblBUNRIkara.Visible = True
                    Me.txtBUNRI_T.Visible = True
                    Me.lblBUNRI_T.Visible = True
                End If
            End If

            '部門
            If gudt項目Data(6).mintFlag = 1 Then
                '項目名称設定
                Me.lblBUMON.Text = Replace(.lbl部門.Text, "*", "")
                '入力パラメータ
                Me.txtBUMON_F.Text = .txt部門From.Text
                ' Keyed by gudt項目Data(6). The code, name and optional To range are copied the same
                ' way as for 分類.
                Me.lblBUMON_F.Text = .lbl部門NmFrom.Text
                '項目表示
                Me.lblBUMON.Visible = True
                Me.txtBUMON_F.Visible = True
                Me.lblBUMON_F.Visible = True

                If .txt部門To.Visible Then
                    Me.txtBUMON_T.Text = .txt部門To.Text
                    Me.lblBUMON_T.Text = .lbl部門NmTo.Text
                    Me.lblBUMONkara.Visible = True
                    Me.txtBUMON_T.Visible = True
                    Me.lblBUMON_T.Visible = True
                End If
            End If

            '仕入先
            If gudt項目Data(7).mintFlag = 1 Then
                '項目名称設定
                Me.lblSIIRE.Text = Replace(.lbl仕入先.Text, "*", "")
                '入力パラメータ
                Me.txtSIIRE_F.Text = .txt仕入先From.Text
                ' Keyed by gudt項目Data(7). It is shown only with flag 1.
                Me.lblSIIRE_F.Text = .lbl仕入先NmFrom.Text
                '項目表示
                Me.lblSIIRE.Visible = True
                Me.txtSIIRE_F.Visible = True
                Me.lblSIIRE_F.Visible = True

                If .txt仕入先To.Visible Then
                    Me.txtSIIRE_T.Text = .txt仕入先To.Text
                    Me.lblSIIRE_T.Text = .lbl仕入先NmTo.Text
                    Me.lblSIIREkara.Visible = True
                    Me.txtSIIRE_T.Visible = True
                    Me.lblSIIRE_T.Visible = True
                End If
            End If

            'メーカー
            If gudt項目Data(8).mintFlag = 1 Then
                '項目名称設定
                Me.lblMAKER.Text = Replace(.lblメーカー.Text, "*", "")
                '入力パラメータ
                Me.txtMAKER_F.Text = .txtメーカーFrom.Text
                ' Keyed by gudt項目Data(8). It is shown only with flag 1.
                Me.lblMAKER_F.Text = .lblメーカーNmFrom.Text
                '項目表示
                Me.lblMAKER.Visible = True
                Me.txtMAKER_F.Visible = True
                Me.lblMAKER_F.Visible = True

                If .txtメーカーTo.Visible Then
                    Me.txtMAKER_T.Text = .txtメーカーTo.Text
                    Me.lblMAKER_T.Text = .lblメーカーNmTo.Text
                    Me.lblMAKERkara.Visible = True
                    Me.txtMAKER_T.Visible = True
                    Me.lblMAKER_T.Visible = True
                End If
            End If

            'JAN
            If gudt項目Data(9).mintFlag = 1 Then
                '項目名称設定
                Me.lblJAN.Text = Replace(.lbl商品.Text, "*", "")
                '入力パラメータ
                Me.txtJAN_F.Text = .txt商品From.Text
                ' The JAN row is keyed by gudt項目Data(9) but is filled from the print range form's
                ' 商品 controls.
                Me.lblJAN_F.Text = .lbl商品NmFrom.Text
                '項目表示
                Me.lblJAN.Visible = True
                Me.txtJAN_F.Visible = True
                Me.lblJAN_F.Visible = True

                If .txt商品To.Visible Then
                    Me.txtJAN_T.Text = .txt商品To.Text
                    Me.lblJAN_T.Text = .lbl商品NmTo.Text
                    Me.lblJANkara.Visible = True
                    Me.txtJAN_T.Visible = True
                    Me.lblJAN_T.Visible = True
                End If
            End If

            'クラス
            If gudt項目Data(12).mintFlag = 1 Then
                '項目名称設定
                Me.lblCLASS.Text = Replace(.lblクラス.Text, "*", "")
                '入力パラメータ
                Me.txtCLASS_F.Text = .txtクラスFrom.Text
                ' Keyed by gudt項目Data(12). It is shown only with flag 1.
                Me.lblCLASS_F.Text = .lblクラスNmFrom.Text
                '項目表示
                Me.lblCLASS.Visible = True
                Me.txtCLASS_F.Visible = True
                Me.lblCLASS_F.Visible = True

                If .txtクラスTo.Visible Then
                    Me.txtCLASS_T.Text = .txtクラスTo.Text
                    Me.lblCLASS_T.Text = .lblクラスNmTo.Text
                    Me.lblCLASSKara.Visible = True
                    Me.txtCLASS_T.Visible = True
                    Me.lblCLASS_T.Visible = True
                End If
            End If

            ' When the global gblnChk2_1 is set, lblCond2 repeats the caption of the source form's
            ' chk2_1. Otherwise it stays hidden.
            If gblnChk2_1 Then
                '項目名称設定
                Me.lblCond2.Text = .chk2_1.Text
                '項目表示
                Me.lblCond2.Visible = True
            End If
            ' The sort label is built from the caption of the chosen radio button plus "順". Any
            ' value outside 1 to 4 leaves lblCond1's text unchanged, but the label is still made
            ' visible just below.
            Select Case gintRbn1_Type
                Case 1
                    Me.lblCond1.Text = .rbn1_1.Text & "順"
                Case 2
                    Me.lblCond1.Text = .rbn1_2.Text & "順"
                Case 3
                    Me.lblCond1.Text = .rbn1_3.Text & "順"
                Case 4
                    Me.lblCond1.Text = .rbn1_4.Text & "順"
            End Select
            '項目表示
            Me.lblCond1.Visible = True

        End With

    End Sub
    '******************************************************************************
    'ルーチン名    SubDgv_SET()
    '機能          データーグリッドビュー設定処理
    '入力          なし
    '出力          なし
    '機能説明
    '備考          
    '******************************************************************************
    Private Sub SubDgv_SET()
        Dim i As Integer
        ' Header set 2 of gudt帳票ヘッダー項目Data is used here and again in fncCSV_Write_Title, so the
        ' grid captions and the CSV title line match.
        Dim mintTerm As Integer = 2

        ' Header names 1 to 6 go to the fixed columns in this order: SYOHN, MAKER, MAKERNM, SNAME,
        ' BUMON, KOSU0. The CSV writer uses the same order, with KOSU0 placed after the store
        ' columns.
        Me.dgvMT2451.Columns("SYOHN").HeaderText = gudt帳票ヘッダー項目Data(mintTerm).mstrHeaderNm1
        Me.dgvMT2451.Columns("MAKER").HeaderText = gudt帳票ヘッダー項目Data(mintTerm).mstrHeaderNm2
        Me.dgvMT2451.Columns("MAKERNM").HeaderText = gudt帳票ヘッダー項目Data(mintTerm).mstrHeaderNm3
        Me.dgvMT2451.Columns("SNAME").HeaderText = gudt帳票ヘッダー項目Data(mintTerm).mstrHeaderNm4
        Me.dgvMT2451.Columns("BUMON").HeaderText = gudt帳票ヘッダー項目Data(mintTerm).mstrHeaderNm5
        Me.dgvMT2451.Columns("KOSU0").HeaderText = gudt帳票ヘッダー項目Data(mintTerm).mstrHeaderNm6

        ' The grid has exactly ten store quantity columns, KOSU1 to KOSU10. Columns numbered above
        ' gintTenpo_Max are hidden, and the rest are shown with the store code as the header. For
        ' example, gintTenpo_Max = 3 shows KOSU1 to KOSU3 and hides KOSU4 to KOSU10. A count of 10
        ' or more shows all ten.
        For i = 1 To 10
            If i > gintTenpo_Max Then
                Select Case i
                    Case 1
                        Me.dgvMT2451.Columns("KOSU1").Visible = False
                    Case 2
                        Me.dgvMT2451.Columns("KOSU2").Visible = False
                    Case 3
                        Me.dgvMT2451.Columns("KOSU3").Visible = False
                    Case 4
                        Me.dgvMT2451.Columns("KOSU4").Visible = False
                    Case 5
                        Me.dgvMT2451.Columns("KOSU5").Visible = False
                    Case 6
                        Me.dgvMT2451.Columns("KOSU6").Visible = False
                    Case 7
                        Me.dgvMT2451.Columns("KOSU7").Visible = False
                    Case 8
                        Me.dgvMT2451.Columns("KOSU8").Visible = False
                    Case 9
                        Me.dgvMT2451.Columns("KOSU9").Visible = False
                    Case 10
                        Me.dgvMT2451.Columns("KOSU10").Visible = False
                    Case Else

                End Select
            Else
                Select Case i
                    Case 1
                        Me.dgvMT2451.Columns("KOSU1").Visible = True
                        ' gudtTenpo is read from index 1 upward. Format "#0" writes the store code
                        ' as a plain integer with no grouping, and writes 0 as "0".
                        Me.dgvMT2451.Columns("KOSU1").HeaderText = Format(gudtTenpo(i).intTenpo, "#0")
                    Case 2
                        Me.dgvMT2451.Columns("KOSU2").Visible = True
                        Me.dgvMT2451.Columns("KOSU2").HeaderText = Format(gudtTenpo(i).intTenpo, "#0")
                    Case 3
                        Me.dgvMT2451.Columns("KOSU3").Visible = True
                        Me.dgvMT2451.Columns("KOSU3").HeaderText = Format(gudtTenpo(i).intTenpo, "#0")
                    Case 4
                        Me.dgvMT2451.Columns("KOSU4").Visible = True
                        Me.dgvMT2451.Columns("KOSU4").HeaderText = Format(gudtTenpo(i).intTenpo, "#0")
                    Case 5
                        Me.dgvMT2451.Columns("KOSU5").Visible = True
                        Me.dgvMT2451.Columns("KOSU5").HeaderText = Format(gudtTenpo(i).intTenpo, "#0")
                    Case 6
                        Me.dgvMT2451.Columns("KOSU6").Visible = True
                        Me.dgvMT2451.Columns("KOSU6").HeaderText = Format(gudtTenpo(i).intTenpo, "#0")
                    Case 7
                        Me.dgvMT2451.Columns("KOSU7").Visible = True
                        Me.dgvMT2451.Columns("KOSU7").HeaderText = Format(gudtTenpo(i).intTenpo, "#0")
                    Case 8
                        Me.dgvMT2451.Columns("KOSU8").Visible = True
                        Me.dgvMT2451.Columns("KOSU8").HeaderText = Format(gudtTenpo(i).intTenpo, "#0")
                    Case 9
                        Me.dgvMT2451.Columns("KOSU9").Visible = True
                        Me.dgvMT2451.Columns("KOSU9").HeaderText = Format(gudtTenpo(i).intTenpo, "#0")
                    Case 10
                        Me.dgvMT2451.Columns("KOSU10").Visible = True
                        Me.dgvMT2451.Columns("KOSU10").HeaderText = Format(gudtTenpo(i).intTenpo, "#0")
                    Case Else

                End Select
            End If

        Next i
    End Sub

#End Region

    ''' <summary>
    ''' Runs after Load. gHeaderTitle, set here from gudt項目Data(0).mstrMemo1 with trailing spaces
    ''' trimmed, is a global that the CSV and PDF file names are later built from. Shown must
    ''' therefore run before any export key is handled.
    ''' </summary>
    Private Sub FrmMT2451_抽出表示_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Me.Text = "FrmMT2451_抽出表示" & "(" & gstrVER & ")"
        '-----------------------------------------------------------------------------------
        'ヘッダー設定
        '-----------------------------------------------------------------------------------
        gHeaderTitle = gudt項目Data(0).mstrMemo1.TrimEnd
        '------------------------------------
        ' ヘッダーコントロールの初期処理
        '------------------------------------
        Me.CntHP1.mcntHP_Init()
        '------------------------------------
        ' 各項目の設定
        '------------------------------------
        Me.CntHP1.mcntHP_NAME(0) = gHeaderTitle

        '------------------------------------
        ' ヘッダーコントロールの表示
        '------------------------------------
        Me.CntHP1.mcntHP_Disp()

        '------------------------------------
        'ファンクションキーへの表示項目設定
        '------------------------------------
        '①各種項目の初期化
        Me.CntFP1.mcntFP_Init()
        '②表示／非表示の設定
        Me.CntFP1.mcntFPintF_FUNC(0) = True
        ' Entries 0 and 1 are enabled first. F1 is labelled 戻る, and in cntFkey_Down it closes this
        ' form.
        Me.CntFP1.mcntFPintF_FUNC(1) = True
        '③表示文字列の設定
        '１．ボタンの文字列設定
        Me.CntFP1.mcntFPstrL_NAME(1) = "F1"
        Me.CntFP1.mcntFPstrB_NAME(1) = "戻る"
        Me.CntFP1.mcntFPcolBColor(1) = System.Drawing.Color.LightCoral
        Me.CntFP1.mcntFPcolFColor(1) = System.Drawing.Color.Black

        ' F3 gets a label and colours but is disabled, here and again in the Fkey reset below.
        Me.CntFP1.mcntFPintF_FUNC(3) = False
        Me.CntFP1.mcntFPstrL_NAME(3) = "F3"
        Me.CntFP1.mcntFPstrB_NAME(3) = "中止"
        Me.CntFP1.mcntFPcolBColor(3) = System.Drawing.Color.LightPink
        Me.CntFP1.mcntFPcolFColor(3) = System.Drawing.Color.Red

        ' F5 to F8 take their colours from shared globals, so all screens share the same colours
        ' for 表示, 即印字, ＰＤＦ and ＣＳＶ.
        Me.CntFP1.mcntFPintF_FUNC(5) = True
        Me.CntFP1.mcntFPstrL_NAME(5) = "F5"
        Me.CntFP1.mcntFPstrB_NAME(5) = "表示"
        Me.CntFP1.mcntFPcolBColor(5) = gcolB表示
        Me.CntFP1.mcntFPcolFColor(5) = gcolF表示

        Me.CntFP1.mcntFPintF_FUNC(6) = True
        Me.CntFP1.mcntFPstrL_NAME(6) = "F6"
        Me.CntFP1.mcntFPstrB_NAME(6) = "即印字"
        Me.CntFP1.mcntFPcolBColor(6) = gcolB即印字
        Me.CntFP1.mcntFPcolFColor(6) = gcolF即印字
        '
        Me.CntFP1.mcntFPintF_FUNC(7) = True
        Me.CntFP1.mcntFPstrL_NAME(7) = "F7"
        Me.CntFP1.mcntFPstrB_NAME(7) = "ＰＤＦ"
        Me.CntFP1.mcntFPcolBColor(7) = gcolBＰＤＦ
        Me.CntFP1.mcntFPcolFColor(7) = gcolFＰＤＦ
        '
        Me.CntFP1.mcntFPintF_FUNC(8) = True
        Me.CntFP1.mcntFPstrL_NAME(8) = "F8"
        Me.CntFP1.mcntFPstrB_NAME(8) = "ＣＳＶ"
        Me.CntFP1.mcntFPcolBColor(8) = gcolBＣＳＶ
        Me.CntFP1.mcntFPcolFColor(8) = gcolFＣＳＶ


        ' Entries 13 and 17 carry the labels "F1 " and "F5 ", with a trailing space, and are
        ' disabled here and in the reset below.
        Me.CntFP1.mcntFPintF_FUNC(13) = False
        Me.CntFP1.mcntFPstrL_NAME(13) = "F1 "
        Me.CntFP1.mcntFPstrB_NAME(13) = "担当者"
        Me.CntFP1.mcntFPcolBColor(13) = System.Drawing.Color.LightGray
        Me.CntFP1.mcntFPcolFColor(13) = System.Drawing.Color.Black
        '
        Me.CntFP1.mcntFPintF_FUNC(17) = False
        Me.CntFP1.mcntFPstrL_NAME(17) = "F5 "
        Me.CntFP1.mcntFPstrB_NAME(17) = "設定"
        Me.CntFP1.mcntFPcolBColor(17) = System.Drawing.Color.LightGray
        Me.CntFP1.mcntFPcolFColor(17) = System.Drawing.Color.Black

        ' The panel's enable flags, after mcntFP_Init and the assignments above, are copied into
        ' Fkey for entries 1 to 24.
        Dim fc As Int32
        For fc = 1 To 24
            Fkey(fc) = Me.CntFP1.mcntFPintF_FUNC(fc)
        Next
        ' Argument 1 draws the key buttons. Argument 5 is used elsewhere for the message area, and
        ' 6 for the progress bar.
        CntFP1.cntsubFP_Disp(1)

        '------------------------------------
        ' ヘッダーコントロールの表示
        '------------------------------------
        Me.CntHP1.mcntHP_Disp()

        '------------------------------------
        'ファンクションキーへの表示項目設定
        '------------------------------------
        Fkey(1) = True
        ' The form's enable rules are applied on top of the copied flags: F1 and F5 to F8 are on,
        ' and F3, F12, F13 and F17 are off. Any key not listed keeps the state copied from the
        ' panel.
        Fkey(3) = False
        Fkey(5) = True
        Fkey(6) = True
        Fkey(7) = True
        Fkey(8) = True
        Fkey(12) = False
        Fkey(13) = False
        Fkey(17) = False

        ' The adjusted flags are pushed back into the panel before it is drawn again. The panel,
        ' not Fkey, decides which keys respond.
        For fc = 1 To 24
            Me.CntFP1.mcntFPintF_FUNC(fc) = Fkey(fc)
        Next
        '---------------------------------------------
        ' ＣｎｔＦｐの表示
        '---------------------------------------------
        Me.CntFP1.cntsubFP_Disp(1)


        ' The data is bound last, after the column headers and visibility were set in Load.
        SubMT2451_抽出表示()

        ' Forces an immediate repaint so that the grid and both panels appear at once.
        Call Me.Refresh()
    End Sub

    Private Sub Frm抽出表示_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Keys.F1 to Keys.F24 are consecutive values, so the subtraction turns them into key
        ' numbers 1 to 24. For example, F5 gives 5, which the panel checks against its enable
        ' flags.
        If e.KeyCode >= System.Windows.Forms.Keys.F1 And e.KeyCode <= System.Windows.Forms.Keys.F24 Then
            CntFP1.cntFkey_Down_Chk(e.KeyCode - System.Windows.Forms.Keys.F1 + 1)
        End If

        ' Every key reaching this handler is marked handled, not only the function keys.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Raised by CntFP1 with the number of the pressed key. Only 1, 5, 6, 7 and 8 do anything;
    ''' other numbers fall through the Select.
    ''' </summary>
    Private Sub CntFP1_cntFkey_Down(ByVal e As Integer) Handles CntFP1.cntFkey_Down
        ' A report form is created on every key press, including the keys that never show it. It
        ' is disposed after the Select.
        Dim frmReport As New mFrmRptPrint
        Dim ret As Integer

        Select Case e
            Case 1      'F1
                Me.Close()

            Case 5  'F5表示

                ' gintPrintType is the shared value set just before the report form opens: 1 for
                ' F5, 2 for F6, 3 for F7.
                gintPrintType = 1
                frmReport.ShowDialog()
                frmReport.Dispose()
                frmReport = Nothing

            Case 6   'F6即印字
                '----------------------------------
                '即印字処理中メッセージ表示。
                '----------------------------------
                With gobjCommDB
                    ' Each FncGET_MSG call copies mstrMsg_1 to the panel only when it returns
                    ' True. Otherwise the panel keeps showing its previous message.
                    If .FncGET_MSG(24, 24) Then
                        Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                ' The message is drawn and the panel is repainted now, so that the "printing" text
                ' is visible before the modal report form opens.
                Me.CntFP1.cntsubFP_Disp(5)
                Me.CntFP1.Refresh()

                gintPrintType = 2
                frmReport.ShowDialog()
                frmReport.Dispose()
                frmReport = Nothing
                '----------------------------------
                '印字発行メッセージ表示。
                '----------------------------------
                With gobjCommDB
                    ' Message 25 replaces the in-progress text once the print dialog returns.
                    If .FncGET_MSG(25, 25) Then
                        Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                Me.CntFP1.cntsubFP_Disp(5)
                Me.CntFP1.Refresh()

            Case 7   'F7 PDF出力
                '----------------------------------
                'PDF出力処理中メッセージ表示。
                '----------------------------------
                With gobjCommDB
                    ' Message 28 is shown before the PDF file selection runs in fncPDFFile_Out.
                    If .FncGET_MSG(28, 28) Then
                        Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                Me.CntFP1.cntsubFP_Disp(5)
                Me.CntFP1.Refresh()

                'PDF 即印刷処理
                ret = fncPDFFile_Out()
                ' The PDF report runs only when the file dialog returned status 0. Otherwise
                ' fncPDFFile_Out has already posted its message on the print range form's panel,
                ' and this panel's message is cleared.
                If ret = 0 Then
                    gintPrintType = 3
                    frmReport.ShowDialog()
                    frmReport.Dispose()
                    frmReport = Nothing
                    '----------------------------------
                    'メッセージクリア
                    '----------------------------------
                    With gobjCommDB
                        ' Message 29 is the same one that fncPDFFile_Out has already posted on the
                        ' print range form's panel. Here it also goes to this form's panel, after
                        ' the PDF report closes.
                        If .FncGET_MSG(29, 29) Then
                            Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                        End If
                    End With

                    Me.CntFP1.cntsubFP_Disp(5)
                    Me.CntFP1.Refresh()
                Else
                    ' An empty string clears the PDF in-progress message.
                    Me.CntFP1.mcntFPstrMsg = ""

                    Me.CntFP1.cntsubFP_Disp(5)
                    Me.CntFP1.Refresh()
                End If

            Case 8  'F8 CSV書出処理
                ' The CSV routine posts its own messages. Only a repaint is needed afterwards.
                Call subＣＳＶ書出処理()
                Me.CntFP1.Refresh()

        End Select
        ' Each report case has already disposed the form and set it to Nothing. This line
        ' therefore disposes it only for F1, F8, F7 with a non-zero file status, and keys with no
        ' case.
        If frmReport IsNot Nothing Then frmReport.Dispose()
        e = 0

    End Sub

    '******************************************************************************
    'ルーチン名    fnc実行条件チェック()
    '機能          実行条件のチェック処理
    '入力          なし
    '出力          なし
    '機能説明
    '備考          
    '******************************************************************************
    Private Function fnc実行条件チェック() As Boolean
        Dim rtn As Boolean = True       '実行可否フラグ

        Return rtn
    End Function

#Region " ■■■■■■■■■■　検索実行処理処理　■■■■■■■■■■ "

    '******************************************************************************
    'ルーチン名    subUp_syori()
    '機能          検索実行処理処理
    '入力          なし
    '出力          なし
    '機能説明
    '備考          
    '******************************************************************************
    Private Sub subUp_syori()

    End Sub
#End Region

#Region " ■■■■■■■■■■　検索実行処理処理　■■■■■■■■■■ "

    '******************************************************************************
    'ルーチン名    subdown_syori()
    '機能          検索実行処理処理
    '入力          なし
    '出力          なし
    '機能説明
    '備考          
    '******************************************************************************
    Private Sub subdown_syori()

    End Sub
#End Region

#Region " ■■■■■■■■■■　照会処理　■■■■■■■■■■ "

    '******************************************************************************
    'ルーチン名    SubMT2451_抽出表示()
    '機能          抽出データ照会処理
    '入力          なし
    '出力          なし
    '機能説明
    '備考          
    '******************************************************************************
    Private Sub SubMT2451_抽出表示()
        ' Turning off column generation keeps the named columns set up in SubDgv_SET, instead of
        ' adding one grid column per table column.
        Me.dgvMT2451.AutoGenerateColumns = False
        If gdtbMain.Rows.Count > 17 Then
            Me.dgvMT2451.Width = 990
        Else
            Me.dgvMT2451.Width = 990
        End If
        ' The grid shows gdtbMain directly. fncCSV_Write_Item later reads the same table, so the
        ' exported rows are the rows on screen.
        Me.dgvMT2451.DataSource = gdtbMain

    End Sub

#End Region

#Region " ■■■■■■■■■■　検索実行処理処理　■■■■■■■■■■ "

    Private Sub txtCLASS_T_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCLASS_T.TextChanged


    End Sub

#End Region

#Region " ■■■■■■■■■■　３　ＣＳＶ書出処理　■■■■■■■■■■ "

    '******************************************************************************
    'ルーチン名    subＣＳＶ書出処理()
    '機能          CSVファイル書出し処理
    '入力          なし
    '出力          なし
    '機能説明
    '備考          
    '******************************************************************************
    Private Sub subＣＳＶ書出処理()
        '----------------------------------
        'メッセージをCntFp.Msgを利用して表示する。
        '----------------------------------
        With gobjCommDB
            ' Message 26 is shown before the file dialog opens.
            If .FncGET_MSG(26, 26) Then
                Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
            End If
        End With
        Me.CntFP1.cntsubFP_Disp(5)
        Me.CntFP1.Refresh()
        'CSV出力フォームの初期設定
        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "ＣＳＶ書出し"
        ' When gintIniCSV_WRITE_Last is 1, the dialog starts at the last path used, which is
        ' updated below after a full, successful write. Otherwise it starts at the configured
        ' default path.
        If gintIniCSV_WRITE_Last = 1 Then
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATHLast
        Else
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATH
        End If

        ' The file name is the header title with full-width and half-width spaces removed, then
        ' "_", the program ID and ".csv". For example, title "A B" with program ID "X" gives
        ' "AB_X.csv". The dialog title is built the same way.
        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & ".csv"
        gobjCommDB.mstrCSV_Write_Filter = "CSVファイル(*.csv)|*.CSV"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".CSV"
        ''ＣＳＶ出力メイン処理
        Call gobjCommDB.pfcCSV_Write_Main()

        ' The status from the dialog decides the outcome: 0 proceeds to writing, 1 means the path
        ' was too long, 2 means the folder does not exist, and any other value is a general error.
        Dim mintRtnCSV As Integer = gobjCommDB.mintCSV_Write_Status
        Select Case mintRtnCSV
            Case 0           '正常終了
                '----------------------------------
                'ＣＳＶ出力処理中メッセージ表示。
                '----------------------------------
                With gobjCommDB
                    If .FncGET_MSG(26, 26) Then
                        Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                Me.CntFP1.cntsubFP_Disp(5)
                ' The title and data lines are written only if the heading line succeeded. The
                ' completion message and the remembered path are set only if all writes succeeded.
                ' On a failure, the helpers show a message box and the panel keeps message 26.
                If fncCSV_Write_Head() Then
                    If fncCSV_Write_Item() Then
                        '----------------------------------
                        '印字発行メッセージ表示。
                        '----------------------------------
                        With gobjCommDB
                            If .FncGET_MSG(27, 27) Then
                                Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                            End If
                        End With
                        Me.CntFP1.cntsubFP_Disp(5)
                        Me.CntFP1.Refresh()
                        ' The chosen folder is remembered in the shared last-path global only
                        ' after a complete write.
                        gstrIniCSV_WRITE_PATHLast = gobjCommDB.mstrCSV_Write_Path

                    End If
                End If
            ' The CSV messages are 21 for a long path, 22 for a missing folder and 20 for other
            ' errors. fncPDFFile_Out maps the same statuses to 22, 23 and 20.
            Case 1           'パスの長さエラー
                With gobjCommDB
                    If .FncGET_MSG(21, 21) Then
                        Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                Me.CntFP1.cntsubFP_Disp(5)
            Case 2           'ディレクトリ存在無し
                With gobjCommDB
                    If .FncGET_MSG(22, 22) Then
                        Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                Me.CntFP1.cntsubFP_Disp(5)
            Case Else        'error
                With gobjCommDB
                    If .FncGET_MSG(20, 20) Then
                        Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                Me.CntFP1.cntsubFP_Disp(5)
                Exit Sub
        End Select
    End Sub
    'ＣＳＶヘッダー出力処理
    Private Function fncCSV_Write_Head() As Boolean
        Dim mblnFlag As Boolean
        ' The heading line is the spaceless title followed by the program ID in parentheses, and
        ' it ends with an explicit vbCrLf. It is the only write made with False as the second
        ' argument; every later write passes True.
        Dim mstrHeadRec As String = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "(" & gstrPGMID & ")" & vbCrLf
        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, False, mstrHeadRec) Then
            ' The function's result becomes the title line's result, so the caller learns of a
            ' failure in either of the two lines.
            If fncCSV_Write_Title() Then
                mblnFlag = True
            Else
                mblnFlag = False
            End If
        Else
            ' When the heading write fails, message 20 is shown in a message box, not on the
            ' panel, and no title line is attempted.
            With gobjCommDB
                If .FncGET_MSG(20, 20) Then
                    MsgBox(.mstrMsg_1)
                End If
            End With
            Return False
        End If
        Return mblnFlag
    End Function
    'タイトル
    Private Function fncCSV_Write_Title() As Boolean
        ' The title line has header names 1 to 5, then one "code:name" field per store, then
        ' header name 6. This order matches the data lines. Every field ends with a comma, so the
        ' line does too. For example, two stores with code 1 named A and code 5 named B give
        ' "…,Nm5,1:A,5:B,Nm6,".
        Dim mstrTitleRec As String = ""
        Dim i As Integer
        Dim mintTerm As Integer = 2

        mstrTitleRec = mstrTitleRec & gudt帳票ヘッダー項目Data(mintTerm).mstrHeaderNm1 & ","
        mstrTitleRec = mstrTitleRec & gudt帳票ヘッダー項目Data(mintTerm).mstrHeaderNm2 & ","
        mstrTitleRec = mstrTitleRec & gudt帳票ヘッダー項目Data(mintTerm).mstrHeaderNm3 & ","
        mstrTitleRec = mstrTitleRec & gudt帳票ヘッダー項目Data(mintTerm).mstrHeaderNm4 & ","
        mstrTitleRec = mstrTitleRec & gudt帳票ヘッダー項目Data(mintTerm).mstrHeaderNm5 & ","
        '
        For i = 1 To gintTenpo_Max
            If i > gintTenpo_Max Then
                Exit For
            End If
            ' Every case builds the same text. Store numbers above 10 fall to Case Else and add
            ' nothing, so the title line has at most ten store fields, the same limit as the data
            ' lines.
            Select Case i
                Case 1
                    mstrTitleRec = mstrTitleRec & Format(gudtTenpo(i).intTenpo, "#0") & ":" & gudtTenpo(i).strTenpoNM.Trim & ","
                Case 2
                    mstrTitleRec = mstrTitleRec & Format(gudtTenpo(i).intTenpo, "#0") & ":" & gudtTenpo(i).strTenpoNM.Trim & ","
                Case 3
                    mstrTitleRec = mstrTitleRec & Format(gudtTenpo(i).intTenpo, "#0") & ":" & gudtTenpo(i).strTenpoNM.Trim & ","
                Case 4
                    mstrTitleRec = mstrTitleRec & Format(gudtTenpo(i).intTenpo, "#0") & ":" & gudtTenpo(i).strTenpoNM.Trim & ","
                Case 5
                    mstrTitleRec = mstrTitleRec & Format(gudtTenpo(i).intTenpo, "#0") & ":" & gudtTenpo(i).strTenpoNM.Trim & ","
                Case 6
                    mstrTitleRec = mstrTitleRec & Format(gudtTenpo(i).intTenpo, "#0") & ":" & gudtTenpo(i).strTenpoNM.Trim & ","
                Case 7
                    mstrTitleRec = mstrTitleRec & Format(gudtTenpo(i).intTenpo, "#0") & ":" & gudtTenpo(i).strTenpoNM.Trim & ","
                Case 8
                    mstrTitleRec = mstrTitleRec & Format(gudtTenpo(i).intTenpo, "#0") & ":" & gudtTenpo(i).strTenpoNM.Trim & ","
                Case 9
                    mstrTitleRec = mstrTitleRec & Format(gudtTenpo(i).intTenpo, "#0") & ":" & gudtTenpo(i).strTenpoNM.Trim & ","
                Case 10
                    mstrTitleRec = mstrTitleRec & Format(gudtTenpo(i).intTenpo, "#0") & ":" & gudtTenpo(i).strTenpoNM.Trim & ","
                Case Else

            End Select


        Next i

        ''
        mstrTitleRec = mstrTitleRec & gudt帳票ヘッダー項目Data(mintTerm).mstrHeaderNm6 & ","
        ' The title line goes through the same write call as the data lines, and a failure shows
        ' message 20 in a message box.
        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, mstrTitleRec) Then
        Else
            With gobjCommDB
                If .FncGET_MSG(20, 20) Then
                    MsgBox(.mstrMsg_1)
                End If
            End With
            Return False
        End If
        Return True
    End Function

    'ＣＳＶ書出処理
    Private Function fncCSV_Write_Item() As Boolean
        '

        Dim i As Integer
        Dim k As Integer
        Dim rowCnt As Integer = gdtbMain.Rows.Count
        Dim stRow As DataRow
        Dim mstrData As String

        With gFrmプリント範囲

            ' The progress bar runs from 0 to rowCnt-1 and is redrawn for each row with display
            ' mode 6. With an empty table, the maximum is -1 and the loop does not run. The
            ' function then returns True, and the file holds only the heading and title lines.
            CntFP1.mcntFPintPbar(0) = rowCnt - 1
            CntFP1.mcntFPintPbar(1) = 0

            Dim mRtnCSV As Boolean = True
            For i = 0 To rowCnt - 1
                CntFP1.mcntFPintPbar(1) = i
                CntFP1.cntsubFP_Disp(6)
                stRow = gdtbMain.Rows(i)
                mstrData = ""

                ' Every column read here must be non-null, because CLng, CInt and CStr throw on
                ' DBNull. SYOHN is converted with CLng; the other numeric columns use CInt.
                mstrData = mstrData & Format(CLng(stRow("SYOHN")), "#0") & ","
                mstrData = mstrData & Format(CInt(stRow("MAKER")), "#0") & ","
                ' The maker name and the product name are written as they are, without trimming or
                ' quoting.
                mstrData = mstrData & CStr(stRow("MAKERNM")) & ","
                mstrData = mstrData & CStr(stRow("SNAME")) & ","
                mstrData = mstrData & Format(CInt(stRow("BUMON")), "#0") & ","
                ' The same 1-to-10 Select as in the title line, so each row has one quantity field
                ' per store column in the header, in the same order.
                For k = 1 To gintTenpo_Max
                    If k > gintTenpo_Max Then
                        Exit For
                    End If
                    Select Case k
                        Case 1
                            mstrData = mstrData & Format(CInt(stRow("KOSU1")), "#0") & ","
                        Case 2
                            mstrData = mstrData & Format(CInt(stRow("KOSU2")), "#0") & ","
                        Case 3
                            mstrData = mstrData & Format(CInt(stRow("KOSU3")), "#0") & ","
                        Case 4
                            mstrData = mstrData & Format(CInt(stRow("KOSU4")), "#0") & ","
                        Case 5
                            mstrData = mstrData & Format(CInt(stRow("KOSU5")), "#0") & ","
                        Case 6
                            mstrData = mstrData & Format(CInt(stRow("KOSU6")), "#0") & ","
                        Case 7
                            mstrData = mstrData & Format(CInt(stRow("KOSU7")), "#0") & ","
                        Case 8
                            mstrData = mstrData & Format(CInt(stRow("KOSU8")), "#0") & ","
                        Case 9
                            mstrData = mstrData & Format(CInt(stRow("KOSU9")), "#0") & ","
                        Case 10
                            mstrData = mstrData & Format(CInt(stRow("KOSU10")), "#0") & ","
                        Case Else

                    End Select
                Next
                ' KOSU0 is written after the store quantities, under header name 6 in the title
                ' line.
                mstrData = mstrData & Format(CInt(stRow("KOSU0")), "#0") & ","
                ' On the first failed write, control jumps to RtnErr. The function ends there
                ' without a Return, so it yields the Boolean default, False, and the remaining
                ' rows are not written.
                If FncCSV_Write(mstrData) = False Then
                    mRtnCSV = False
                    GoTo RtnErr
                End If
            Next
            ' Reached only when every row was written, so the result is True.
            Return mRtnCSV
        End With

RtnErr:
    End Function

    'データ書込み
    Private Function FncCSV_Write(ByVal strData As String) As Boolean
        Dim mblnFlag As Boolean = True
        ' Each data line is written with True as the second argument. A failure shows message 20
        ' in a message box and returns False.
        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strData) Then

        Else
            With gobjCommDB
                If .FncGET_MSG(20, 20) Then
                    MsgBox(.mstrMsg_1)
                End If
            End With
            mblnFlag = False
        End If

        Return mblnFlag
    End Function

#End Region

#Region " ■■■■■■■■■■　２　PDF印字処理　■■■■■■■■■■ "

    '******************************************************************************
    'ルーチン名    fncPDFFile_Out()
    '機能          PDFファイル出力処理
    '入力          なし
    '出力          なし
    '機能説明
    '備考          
    '******************************************************************************
    Private Function fncPDFFile_Out() As Integer
        Dim mintRtn As Integer
        ''CSV出力フォーム初期設定
        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "ＰＤＦ書出し"
        ' The PDF export reuses gobjCommDB's CSV dialog settings with a PDF title, name and
        ' filter. It always starts at gstrIniPDF_PATH and, unlike CSV, has no last-path option.
        gobjCommDB.mstrCSV_Write_Path = gstrIniPDF_PATH
        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & ".PDF"
        gobjCommDB.mstrCSV_Write_Filter = "PDFファイル(*.pdf)|*.PDF"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".PDF"

        ''ＣＳＶ出力メイン処理
        Call gobjCommDB.pfcCSV_Write_Main()
        ' The dialog status is returned unchanged. The F7 handler runs the PDF report only when it
        ' is 0.
        mintRtn = gobjCommDB.mintCSV_Write_Status

        ' These messages go to the print range form's panel, gFrmプリント範囲.CntFP, not to this form's
        ' CntFP1. The message numbers are 29 for success, 22 for a long path, 23 for a missing
        ' folder and 20 for other errors.
        Select Case mintRtn
            Case 0              '正常終了
                With gobjCommDB
                    If .FncGET_MSG(29, 29) Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)

            Case 1              'パスの長さエラー
                With gobjCommDB
                    If .FncGET_MSG(22, 22) Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)

            Case 2              'ディレクトリ存在無し
                With gobjCommDB
                    If .FncGET_MSG(23, 23) Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)

            Case Else           'error
                With gobjCommDB
                    If .FncGET_MSG(20, 20) Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)

        End Select

        Return mintRtn
    End Function
#End Region

End Class
