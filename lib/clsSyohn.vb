Namespace cls共通処理

    ''' <summary>The product master SYOHN, with the stock per store and product in ZAIKO.</summary>
    Public Class clsSyohn
        Inherits clsMaster

        ''' <summary>
        ''' These values are written alongside every ZAIKO row by Fnc商品在庫_設定.
        ''' </summary>
        Public Structure udtSYOHN
            Public mintTNMTNO As Integer
            Public mstrPGMID As String
        End Structure

        Public mintKaisya As Integer
        Public mintSyohnTenpoLock As Integer
        Public mtrnOracle As OracleTransaction
        ''' <summary>
        ''' This is a one-element array; only index 0 is used.
        ''' </summary>
        Public mudtSYOHN(0) As udtSYOHN

        Public Sub New()
            ' The base clsMaster gets table SYOHN with name column SNAME, so its lookups read
            ' SYOHN.SNAME.
            MyBase.New("SYOHN", "SNAME")
        End Sub

        Public Sub sub商品_Clear_All()
            ' This resets the entry to 0 and Nothing before the caller fills it again.
            mudtSYOHN(0) = New udtSYOHN
        End Sub

        ''' <summary>
        ''' Writes row TENPO/CD's ZKOSU, ZDKEI and ZUKEI into ZAIKO (update, else insert) inside
        ''' mtrnOracle; on an error rolls it back and returns False.
        ''' </summary>
        Public Function Fnc商品在庫_設定(ByVal dRow As DataRow) As Boolean
            ' One array feeds both the UPDATE and the INSERT, so the two statements always write
            ' the same values. UPDDATE comes from the local clock (Now), not from the database
            ' date, and the yyyyMMdd string is converted to an Integer.
            Dim objPara() As Object = {"KAISYA", mintKaisya, "TENPO", dRow("TENPO"), "SYOHN", dRow("CD"), "ZKOSU", dRow("ZKOSU"), "ZDKEI", dRow("ZDKEI"),
                                       "ZUKEI", dRow("ZUKEI"), "TNMTNO", mudtSYOHN(0).mintTNMTNO, "PGMID", mudtSYOHN(0).mstrPGMID, "UPDDATE", CInt(Format(Now, "yyyyMMdd"))}
            Try
                ' The UPDATE runs first. A count of 0 means no row exists for KAISYA, TENPO and
                ' SYOHN, and only then is a row inserted.
                If mobjcommDB.pfcExecute("UPDATE ZAIKO SET ZKOSU = :ZKOSU, ZDKEI = :ZDKEI, ZUKEI = :ZUKEI, TNMTNO = :TNMTNO, PGMID = :PGMID, UPDDATE = :UPDDATE" &
                                         " WHERE KAISYA = :KAISYA AND TENPO = :TENPO AND SYOHN = :SYOHN", objPara) = 0 Then
                    mobjcommDB.pfcExecute("INSERT INTO ZAIKO (KAISYA, TENPO, SYOHN, ZKOSU, ZDKEI, ZUKEI, TNMTNO, PGMID, UPDDATE)" &
                                          " VALUES (:KAISYA, :TENPO, :SYOHN, :ZKOSU, :ZDKEI, :ZUKEI, :TNMTNO, :PGMID, :UPDDATE)", objPara)
                End If
                Return True
            Catch ex As Exception
                ' Rollback happens only on failure. On success the transaction is left open for
                ' the caller to commit.
                mtrnOracle.Rollback()
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Fills dtb with TENPO, CD, NM, BUNRI, BUMON, MAKER, ZKOSU of the ZAIKO rows of the stores
        ''' strTENPO lists (intDATA bounds the store code) and the product ranges; zero stock only
        ''' when blnZero. False when the read fails.
        ''' </summary>
        Public Function Fnc商品速報在庫取得_CLASS(ByVal dtb As DataTable, ByVal blnClear As Boolean, ByVal blnZero As Boolean, ByVal strTENPO As String,
                ByVal intDATA_F As Integer, ByVal intDATA_T As Integer, ByVal intBunrui_F As Integer, ByVal intBunrui_T As Integer,
                ByVal intBumon_F As Integer, ByVal intBumon_T As Integer, ByVal intSiire_F As Integer, ByVal intSiire_T As Integer,
                ByVal intMaker_F As Integer, ByVal intMaker_T As Integer, ByVal lngSyohn_F As Long, ByVal lngSyohn_T As Long,
                ByVal intClass_F As Integer, ByVal intClass_T As Integer) As Boolean
            ' strTENPO is spliced in as raw SQL right after ZAIKO.TENPO, so it must be a complete
            ' predicate tail such as "IN (1, 2)" or "= 3". Every other bound is a bind parameter.
            Dim strSQL As String = "SELECT ZAIKO.TENPO AS TENPO, ZAIKO.SYOHN AS CD, SYOHN.SNAME AS NM, SYOHN.BUNRI AS BUNRI, SYOHN.BUMON AS BUMON," &
                " SYOHN.MAKER AS MAKER, ZAIKO.ZKOSU AS ZKOSU FROM ZAIKO, SYOHN" &
                " WHERE ZAIKO.KAISYA = :KAISYA AND SYOHN.KAISYA = ZAIKO.KAISYA AND SYOHN.SYOHN = ZAIKO.SYOHN" &
                " AND ZAIKO.TENPO " & strTENPO & " AND ZAIKO.TENPO BETWEEN :DATA_F AND :DATA_T" &
                " AND SYOHN.BUNRI BETWEEN :BUNRI_F AND :BUNRI_T AND SYOHN.BUMON BETWEEN :BUMON_F AND :BUMON_T" &
                " AND SYOHN.SIIRE BETWEEN :SIIRE_F AND :SIIRE_T AND SYOHN.MAKER BETWEEN :MAKER_F AND :MAKER_T" &
                " AND ZAIKO.SYOHN BETWEEN :SYOHN_F AND :SYOHN_T AND SYOHN.CLASS BETWEEN :CLASS_F AND :CLASS_T" &
                If(blnZero, "", " AND ZAIKO.ZKOSU <> 0") & " ORDER BY ZAIKO.SYOHN, ZAIKO.TENPO"
            Try
                ' When blnClear is False, Merge appends the new rows after those already in dtb.
                If blnClear Then dtb.Clear()
                dtb.Merge(mobjcommDB.pfcSelect(strSQL, "KAISYA", mintKaisya, "DATA_F", intDATA_F, "DATA_T", intDATA_T, "BUNRI_F", intBunrui_F, "BUNRI_T", intBunrui_T,
                          "BUMON_F", intBumon_F, "BUMON_T", intBumon_T, "SIIRE_F", intSiire_F, "SIIRE_T", intSiire_T, "MAKER_F", intMaker_F, "MAKER_T", intMaker_T,
                          "SYOHN_F", lngSyohn_F, "SYOHN_T", lngSyohn_T, "CLASS_F", intClass_F, "CLASS_T", intClass_T))
                Return True
            Catch ex As Exception
                ' Any failure in the query or the merge gives False. Nothing is rolled back here
                ' because this method only reads.
                Return False
            End Try
        End Function
    End Class

End Namespace
