Namespace cls共通処理

    ''' <summary>The suite's common globals, filled by the host's Load.</summary>
    Public Module mdl共通

        ''' <summary>
        ''' This is the single clsCommDB instance that clsSystm and mclsTANAKAN_SUB query through.
        ''' </summary>
        Public gobjCommDB As New clsCommDB.clsCommDB
        ''' <summary>
        ''' This is a separate object from gobjCommDB.mcnnMate. pfcSelect and pfcExecute use only
        ''' the one inside gobjCommDB.
        ''' </summary>
        Public mcnnMate As New OracleConnection
        ''' <summary>
        ''' Each master is built with its table name only. Its mobjcommDB stays Nothing until the
        ''' host assigns it, and both lookups need it.
        ''' </summary>
        Public gobjTenpo As New clsMaster("TENPO")
        Public gobjBunri As New clsMaster("BUNRI")
        Public gobjBumon As New clsMaster("BUMON")
        Public gobjTanto As New clsMaster("TANTO")
        Public gobjSiire As New clsMaster("SIIRE")
        Public gobjMaker As New clsMaster("MAKER")
        ''' <summary>
        ''' gobjSyohn adds the ZAIKO methods, while gobjSyohn_h reads the same SYOHN.SNAME master
        ''' for name lookups only.
        ''' </summary>
        Public gobjSyohn As New clsSyohn
        Public gobjSyohn_h As New clsMaster("SYOHN", "SNAME")
        Public gobjSystm As New clsSystm
        Public gobjSNAME As New clsSNAME
        ''' <summary>
        ''' These forms are created when the module first initializes, not when they are first
        ''' shown.
        ''' </summary>
        Public gFrmMs_Get As New FrmMs_Get
        Public gFrm集計明細 As New Frm集計明細
        Public gFrmプリント範囲 As New Frmプリント範囲
        Public gobj日付管理 As New cls日付管理

        Public gstrVER As String = ""
        Public gstrAPL_PATH As String = ""
        Public gstrName As String = ""

        ''' <summary>
        ''' clsMaster binds this as KAISYA in every master lookup.
        ''' </summary>
        Public gintIni会社 As Integer
        Public gintIni店舗 As Integer
        Public gstrIni名称 As String = ""
        Public gintIni端末 As Integer
        Public gstrIni端末名称 As String = ""
        ''' <summary>
        ''' This holds as a Long the staff value that the settings file stores as a string, so
        ''' copying it needs a conversion.
        ''' </summary>
        Public glngIni担当者 As Long
        Public gintIni複数起動 As Integer
        Public gstrIniオラクル As String = ""
        Public gstrIniCSV_READ_PATH As String = ""
        Public gstrIniCSV_READ_PATHLast As String = ""
        Public gintIniCSV_READ_Last As Integer
        Public gstrIniCSV_WRITE_PATH As String = ""
        Public gstrIniCSV_WRITE_PATHLast As String = ""
        Public gintIniCSV_WRITE_Last As Integer
        Public gstrIniEXCEL_PATH As String = ""
        Public gstrIniPDF_PATH As String = ""
        Public gstrIniLOG_PATH As String = ""
        Public gstrIniLOG As String = ""
        Public gintIni端末Level As Integer
        Public gintIni担当Level As Integer
        Public gintIniメンテMode As Integer
        Public gblnIni実行chk As Boolean
        Public gintIniSuperPassWord As Integer
        Public gintIniPrintNo As Integer
        Public gintIni検索 As Integer
        Public gintIni処理店舗 As Integer
        Public gstrIniプリンター As String = ""
        Public gintIni週開始曜日 As Integer
        Public gintIni下代表示 As Integer
        Public gintIniTotalPage As Integer

        Public gint期首 As Integer
        Public gint締日 As Integer
        Public gint処理タイプ As Integer
        Public gintSTART_Date As Integer
        Public gintSTART_Time As Integer

        ''' <summary>
        ''' The colours come in pairs per key kind: B is the background and F is the text colour.
        ''' </summary>
        Public gcolB表示 As Color = Color.LightSkyBlue
        Public gcolF表示 As Color = Color.Black
        Public gcolB即印字 As Color = Color.LightGreen
        Public gcolF即印字 As Color = Color.Black
        Public gcolBＰＤＦ As Color = Color.Khaki
        Public gcolFＰＤＦ As Color = Color.Black
        Public gcolBＣＳＶ As Color = Color.Wheat
        Public gcolFＣＳＶ As Color = Color.Black
    End Module

    ''' <summary>One line of the screen definition: an item row of the range screen.</summary>
    Public Structure udt項目Data
        Public mstrName As String
        Public mintFlag As Integer
        Public mintKey As Integer
        Public mintPosX As Integer
        Public mintPosY As Integer
        Public mintIndex As Integer
        Public mintTabStop As Integer
        Public mintHome As Integer
        Public mintOrder As Integer
        Public mintNoteFlag As Integer
        Public mstrNoteContents As String
        Public mintToTxtFlag As Integer
        Public mstrInitFrom As String
        Public mstrInitTo As String
        ''' <summary>
        ''' These are numeric counterparts to mstrInitFrom and mstrInitTo.
        ''' </summary>
        Public mlngInitFrom As Long
        Public mlngInitTo As Long
        Public mintNnsMaxByte As Integer
        Public mintCopyFlag As Integer
        Public mstrMemo1 As String
        Public mstrMemo2 As String
    End Structure

    ''' <summary>A check or radio group of the range screen: the group and its eight entries.</summary>
    Public Structure udtチェック項目Data
        Public mintFlag As Integer
        Public mstrGbxNm As String
        Public mintLocationX, mintLocationY, mintSizeWidth, mintSizeHeight As Integer
        ''' <summary>
        ''' Each of the eight entries repeats the same five values: a flag, a checked state, an X, a
        ''' Y and a caption.
        ''' </summary>
        Public mblnchkNm1Flag, mblnchkNm1_Chk As Boolean, mintchkNm1_X, mintchkNm1_Y As Integer, mstrchkNm1 As String
        Public mblnchkNm2Flag, mblnchkNm2_Chk As Boolean, mintchkNm2_X, mintchkNm2_Y As Integer, mstrchkNm2 As String
        Public mblnchkNm3Flag, mblnchkNm3_Chk As Boolean, mintchkNm3_X, mintchkNm3_Y As Integer, mstrchkNm3 As String
        Public mblnchkNm4Flag, mblnchkNm4_Chk As Boolean, mintchkNm4_X, mintchkNm4_Y As Integer, mstrchkNm4 As String
        Public mblnchkNm5Flag, mblnchkNm5_Chk As Boolean, mintchkNm5_X, mintchkNm5_Y As Integer, mstrchkNm5 As String
        Public mblnchkNm6Flag, mblnchkNm6_Chk As Boolean, mintchkNm6_X, mintchkNm6_Y As Integer, mstrchkNm6 As String
        Public mblnchkNm7Flag, mblnchkNm7_Chk As Boolean, mintchkNm7_X, mintchkNm7_Y As Integer, mstrchkNm7 As String
        Public mblnchkNm8Flag, mblnchkNm8_Chk As Boolean, mintchkNm8_X, mintchkNm8_Y As Integer, mstrchkNm8 As String
    End Structure

    ''' <summary>The column names of one report header line.</summary>
    Public Structure udt帳票ヘッダー項目Data
        Public mstrHeaderNm1, mstrHeaderNm2, mstrHeaderNm3, mstrHeaderNm4, mstrHeaderNm5 As String
        Public mstrHeaderNm6, mstrHeaderNm7, mstrHeaderNm8, mstrHeaderNm9, mstrHeaderNm10 As String
        Public mstrHeaderNm11, mstrHeaderNm12, mstrHeaderNm13, mstrHeaderNm14, mstrHeaderNm15 As String
        Public mstrHeaderNm16, mstrHeaderNm17, mstrHeaderNm18, mstrHeaderNm19, mstrHeaderNm20 As String
        Public mstrHeaderNm21, mstrHeaderNm22, mstrHeaderNm23, mstrHeaderNm24, mstrHeaderNm25 As String
        Public mstrHeaderNm26, mstrHeaderNm27, mstrHeaderNm28, mstrHeaderNm29, mstrHeaderNm30 As String
    End Structure

    ''' <summary>One part of the command line.</summary>
    Public Structure udtCommandData
        Public mstrConnand As String
    End Structure

    ''' <summary>A master table (KAISYA, code, NAME) whose table and code column share one name.</summary>
    Public Class clsMaster
        Public mcnnMate As OracleConnection
        ''' <summary>
        ''' This must be assigned before Fnc名称_Get or Fnc一覧_Get runs.
        ''' </summary>
        Public mobjcommDB As clsCommDB.clsCommDB
        ''' <summary>
        ''' The table name also serves as the name of the code column.
        ''' </summary>
        Public ReadOnly mstrTable As String
        Public ReadOnly mstrNameCol As String

        Public Sub New(ByVal strTable As String, Optional ByVal strNameCol As String = "NAME")
            mstrTable = strTable
            mstrNameCol = strNameCol
        End Sub

        ''' <summary>The name of code lngCD, or "" when there is none.</summary>
        Public Function Fnc名称_Get(ByVal lngCD As Long) As String
            ' The table and column names are concatenated into the SQL, and only company and code
            ' are bound. For "TENPO" this gives SELECT NAME FROM TENPO WHERE KAISYA = :KAISYA AND
            ' TENPO = :CD.
            Dim dtb As DataTable = mobjcommDB.pfcSelect("SELECT " & mstrNameCol & " FROM " & mstrTable & " WHERE KAISYA = :KAISYA AND " & mstrTable & " = :CD",
                                                        "KAISYA", gintIni会社, "CD", lngCD)
            ' A missing code returns "" rather than an error.
            Return If(dtb.Rows.Count = 0, "", dtb.Rows(0)(0).ToString.TrimEnd)
        End Function

        ''' <summary>Every code and name of the company's master, as CD and NM.</summary>
        Public Function Fnc一覧_Get() As DataTable
            ' The fixed aliases CD and NM give every master the same column names, ordered by
            ' code.
            Return mobjcommDB.pfcSelect("SELECT " & mstrTable & " AS CD, " & mstrNameCol & " AS NM FROM " & mstrTable & " WHERE KAISYA = :KAISYA ORDER BY " & mstrTable,
                                        "KAISYA", gintIni会社)
        End Function
    End Class

    ''' <summary>The master search screen; the program only hands it the connection.</summary>
    Public Class FrmMs_Get
        Inherits Form
        Public mcnnMate As OracleConnection
    End Class

    ''' <summary>The system values of a company: SYSTM(KAISYA, HAJIME 期首月, SIME 締日).</summary>
    Public Class clsSystm
        Public Structure udtSYSTM
            Public mintKAISYA, mintHAJIME, mintSIME As Integer
        End Structure

        Public mcnnMate As OracleConnection
        Public mudtSYSTM(0) As udtSYSTM

        Public Sub subシステム_Clear_All()
            mudtSYSTM(0) = New udtSYSTM
        End Sub

        Public Function fncシステム_get() As Boolean
            ' This goes through gobjCommDB, not this class's own fields, and
            ' mudtSYSTM(0).mintKAISYA must be set first.
            Dim dtb As DataTable = gobjCommDB.pfcSelect("SELECT HAJIME, SIME FROM SYSTM WHERE KAISYA = :KAISYA", "KAISYA", mudtSYSTM(0).mintKAISYA)
            If dtb.Rows.Count = 0 Then Return False
            ' The database values become Integers by implicit conversion on assignment.
            mudtSYSTM(0).mintHAJIME = dtb.Rows(0)("HAJIME")
            mudtSYSTM(0).mintSIME = dtb.Rows(0)("SIME")
            Return True
        End Function
    End Class

    ''' <summary>その他名: SNAME(KAISYA, MAIN, SUB, NAME, VALUE1).</summary>
    Public Class clsSNAME
        Public Structure udtSNAME
            Public mintKAISYA, mintMAIN As Integer
            Public mlngSUB As Long
            Public mdecVALUE1 As Decimal
        End Structure

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.clsCommDB
        Public mudtSNAME(0) As udtSNAME

        ''' <summary>Reads the row of mudtSNAME(0)'s keys; False when it is absent.</summary>
        Public Function fncその他名_get() As Boolean
            With mudtSNAME(0)
                ' This reads through this instance's mobjcommDB, which must be assigned, with all
                ' three keys taken from mudtSYSTM's counterpart mudtSNAME(0).
                Dim dtb As DataTable = mobjcommDB.pfcSelect("SELECT VALUE1 FROM SNAME WHERE KAISYA = :KAISYA AND MAIN = :MAIN AND SUB = :SUB",
                                                            "KAISYA", .mintKAISYA, "MAIN", .mintMAIN, "SUB", .mlngSUB)
                If dtb.Rows.Count = 0 Then Return False
                ' The value is stored into mdecVALUE1 by implicit conversion; the keys are left as
                ' they were.
                .mdecVALUE1 = dtb.Rows(0)("VALUE1")
            End With
            Return True
        End Function
    End Class

    ''' <summary>Date ranges: the closing period (締日, 0 the month end) that holds mintStartDate.</summary>
    Public Class cls日付管理
        Public mint週開始, mint期首, mint締日 As Integer
        Public mintStartDate, mintEndDate As Integer
        Public mintStart月日付, mintEnd月日付 As Integer

        ''' <summary>True when mintStartDate and mintEndDate are dates in order.</summary>
        Public Function Fnc日付範囲取得() As Boolean
            Dim dtmFrom, dtmTo As Date
            ' The format must match exactly, so 0 or a seven-digit value fails and gives False.
            ' AndAlso skips the comparison once either parse fails.
            Return Date.TryParseExact(mintStartDate.ToString, "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, dtmFrom) AndAlso
                   Date.TryParseExact(mintEndDate.ToString, "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, dtmTo) AndAlso dtmFrom <= dtmTo
        End Function

        ''' <summary>The closing period that holds mintStartDate into mintStart月日付 and mintEnd月日付.</summary>
        Public Function Fnc年月範囲取得() As Boolean
            ' ParseExact throws on a value that is not yyyyMMdd, so Fnc日付範囲取得 can be used to check
            ' mintStartDate first.
            Dim dtmDate As Date = Date.ParseExact(mintStartDate.ToString, "yyyyMMdd", Nothing)
            Dim dtmEnd As Date
            ' A 締日 of 0 or below, or 28 and above, means the period is the calendar month, ending
            ' on its last day.
            If mint締日 <= 0 OrElse mint締日 >= 28 Then
                dtmEnd = New Date(dtmDate.Year, dtmDate.Month, 1).AddMonths(1).AddDays(-1)
            Else
                ' With 締日 20, a start on the 10th gives an end on the 20th of the same month. A
                ' start on the 25th moves the end to the 20th of the next month.
                dtmEnd = New Date(dtmDate.Year, dtmDate.Month, mint締日)
                If dtmDate > dtmEnd Then dtmEnd = dtmEnd.AddMonths(1)
            End If
            ' A month-end period starts on the 1st. Otherwise the period starts the day after the
            ' previous month's 締日: an end on the 20th gives a start on the 21st of the month
            ' before.
            Dim dtmStart As Date = If(mint締日 <= 0 OrElse mint締日 >= 28, New Date(dtmEnd.Year, dtmEnd.Month, 1), dtmEnd.AddMonths(-1).AddDays(1))
            ' The yyyyMMdd strings become Integers by implicit conversion.
            mintStart月日付 = Format(dtmStart, "yyyyMMdd")
            mintEnd月日付 = Format(dtmEnd, "yyyyMMdd")
            Return True
        End Function
    End Class

End Namespace
