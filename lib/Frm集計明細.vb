Namespace cls共通処理

    ''' <summary>
    ''' The aggregation screen: shown modally, it builds its query from the parameters, runs it, leaves
    ''' the result in gudtOutTable_1 and closes. Conditions are gPara基本 (BETWEEN, or a free IN list),
    ''' group keys their intGroup order (output "G" &amp; column), sources gPara取得 with total 41.
    ''' </summary>
    Public Class Frm集計明細
        Inherits Form

        ''' <summary>
        ''' Indexed by condition number, which are the mstrColumn keys. intGroup 0 and up places the
        ''' column among the group keys.
        ''' </summary>
        Public Structure udtPara基本
            Public blnWhereFlag As Boolean
            Public lngFrom, lngTo As Long
            Public intGroup As Integer
        End Structure

        ''' <summary>
        ''' intTotal41 is bound as the :T&lt;source&gt; multiplier, so -1 subtracts that source's
        ''' amounts.
        ''' </summary>
        Public Structure udtPara取得
            Public blnGetFlag As Boolean
            Public intTotal41 As Integer
        End Structure

        Public Structure udtParaヒント
            Public strHinto As String
        End Structure

        ''' <summary>
        ''' subPara_new re-dims these to the same sizes.
        ''' </summary>
        Public gPara基本(30) As udtPara基本
        Public gPara取得(99) As udtPara取得
        Public gParaヒント(9) As udtParaヒント
        Public gPara明細(9) As udtPara取得
        Public gintDataTableNo, gintBaraType, gintTanaDate As Integer
        Public gblnFrmDisp, gblnTanaJanFlag As Boolean
        Public gcnnMate As OracleConnection
        Public gstrHINBANFrom, gstrHINBANTo As String
        Public mblnTenpoFree, mblnBumonFree, mblnSiireFree, mblnMakerFree, mblnKisetuFree As Boolean
        ''' <summary>
        ''' Only the first _Free_MAX entries of each list become IN values.
        ''' </summary>
        Public mudtTENPO_SET(), mudtBUMON_SET(), mudtSIIRE_SET(), mudtMAKER_SET(), mudtKISETU_SET() As Long
        Public mintTENPO_Free_MAX, mintBUMON_Free_MAX, mintSIIRE_Free_MAX, mintMAKER_Free_MAX, mintKISETU_Free_MAX As Integer
        ''' <summary>
        ''' Replaced by a new table on every run.
        ''' </summary>
        Public gudtOutTable_1 As New DataTable

        ''' <summary>The column of each condition number; product columns come through SYOHN.</summary>
        Private Shared ReadOnly mstrColumn As New Dictionary(Of Integer, String) From {
            {1, "HIDUKE"}, {3, "TENPO"}, {4, "DAIBUN"}, {5, "BUNRI"}, {6, "BUMON"}, {7, "SIIRE"}, {8, "MAKER"}, {9, "CLASS"},
            {10, "SYOHN"}, {11, "TANTO"}, {12, "TOKUI"}, {20, "REJI"}, {26, "HINBAN"}, {27, "COLOR"}, {28, "SIZE"}, {29, "KISETU"}}

        ''' <summary>Source number: table, KUBUN (0 none), hint number.</summary>
        Private Shared ReadOnly mobjSource As New Dictionary(Of Integer, Object()) From {
            {1, {"IDOTZ", 3, 8}}, {7, {"SITZM", 1, 6}}, {8, {"SITZM", 2, 6}}, {9, {"IDOTZ", 1, 8}}, {10, {"IDOTZ", 2, 8}}, {11, {"URTZM", 0, 4}}}

        ''' <summary>
        ''' An interval of 1 ms makes the query start as soon as the message loop runs after the
        ''' form appears.
        ''' </summary>
        Private WithEvents mtmr集計 As New Timer With {.Interval = 1}
        Private ReadOnly mlblMsg As New Label With {.Text = "集計中", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}

        Public Sub New()
            Me.ClientSize = New Size(240, 80)
            Me.StartPosition = FormStartPosition.CenterScreen
            ' Without a control box the user cannot close the screen while the query runs.
            Me.ControlBox = False
            Me.Controls.Add(mlblMsg)
        End Sub

        ''' <summary>Resets every parameter; intGroup -1 is not a group key.</summary>
        Public Sub subPara_new()
            ' New arrays start at zero and False, so every source and condition is off until set.
            ReDim gPara基本(30), gPara取得(99), gParaヒント(9), gPara明細(9)
            For intI As Integer = 0 To gPara基本.Length - 1
                gPara基本(intI).intGroup = -1
            Next
            gstrHINBANFrom = ""
            gstrHINBANTo = ""
            mblnTenpoFree = False : mblnBumonFree = False : mblnSiireFree = False : mblnMakerFree = False : mblnKisetuFree = False
            mintTENPO_Free_MAX = 0 : mintBUMON_Free_MAX = 0 : mintSIIRE_Free_MAX = 0 : mintMAKER_Free_MAX = 0 : mintKISETU_Free_MAX = 0
        End Sub

        ''' <summary>
        ''' The query runs from a timer once the screen is shown, and DialogResult ends ShowDialog: under
        ''' Mono a Close while the screen is being shown is at times ignored, and ShowDialog never returns.
        ''' </summary>
        Private Sub Frm集計明細_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
            If Me.Visible Then mtmr集計.Start()
        End Sub

        Private Sub mtmr集計_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mtmr集計.Tick
            ' Stopped first so the tick runs the query once.
            mtmr集計.Stop()
            sub集計実行()
            Me.DialogResult = DialogResult.OK
        End Sub

        ''' <summary>Builds the query from the parameters and runs it into gudtOutTable_1.</summary>
        Public Sub sub集計実行()
            Dim objPara As New Dictionary(Of String, Object) From {{"KAISYA", gintIni会社}}
            ' Condition numbers with intGroup 0 or more, sorted by intGroup. TENPO at 0 and BUMON
            ' at 1 give the keys "GTENPO, GBUMON".
            Dim strGroup As New List(Of Integer)
            For Each intCol As Integer In mstrColumn.Keys
                If gPara基本(intCol).intGroup >= 0 Then strGroup.Add(intCol)
            Next
            strGroup.Sort(Function(a, b) gPara基本(a).intGroup.CompareTo(gPara基本(b).intGroup))
            Dim strKeys As String = String.Join(", ", strGroup.Select(Function(c) "G" & mstrColumn(c)))
            Dim strSQL As String
            ' Source 68 queries ZAIKO alone and returns only the distinct key combinations. It
            ' computes no sums.
            If gPara取得(68).blnGetFlag Then
                strSQL = fncSelect("ZAIKO", 0, strGroup, objPara, "") & " GROUP BY " & String.Join(", ", strGroup.Select(Function(c) fncColumn("ZAIKO", c)))
            Else
                Dim strPart As New List(Of String)
                ' Each flagged source adds one SELECT. Source 7 reads SITZM with KUBUN 1 and hint
                ' gParaヒント(6), and its amounts are multiplied by :T7.
                For Each intNo As Integer In mobjSource.Keys
                    If gPara取得(intNo).blnGetFlag Then
                        Dim strTable As String = mobjSource(intNo)(0)
                        objPara("T" & intNo) = gPara取得(intNo).intTotal41
                        strPart.Add(fncSelect(strTable, mobjSource(intNo)(1), strGroup, objPara,
                                              ", " & strTable & ".KOSU * :T" & intNo & " AS KOSU, " & strTable & ".DKEI * :T" & intNo & " AS DKEI, " &
                                              strTable & ".UKEI * :T" & intNo & " AS UKEI", gParaヒント(mobjSource(intNo)(2)).strHinto))
                    End If
                Next
                ' The outer query sums the union of all parts by the same G keys.
                strSQL = "SELECT " & strKeys & ", SUM(KOSU) AS TOT1_KOSU, SUM(DKEI) AS TOT1_DKEI, SUM(UKEI) AS TOT1_UKEI FROM (" &
                         String.Join(" UNION ALL ", strPart) & ") X GROUP BY " & strKeys
            End If
            ' The dictionary is flattened to name and value pairs for pfcSelect. For example,
            ' KAISYA becomes "KAISYA", then the company code.
            gudtOutTable_1 = gobjCommDB.pfcSelect(strSQL & " ORDER BY " & strKeys, objPara.SelectMany(Function(p) {p.Key, p.Value}).ToArray)
        End Sub

        ''' <summary>
        ''' Numbers 1, 3 and 10 read the source table, except HIDUKE on ZAIKO. Numbers 11, 12 and 20
        ''' exist only on URTZM. Any other number comes from SYOHN. So (SITZM, 11) gives NULL and
        ''' (IDOTZ, 6) gives SYOHN.BUMON.
        ''' </summary>
        Private Shared Function fncColumn(ByVal strTable As String, ByVal intCol As Integer) As String
            Select Case intCol
                Case 1, 3, 10, 11, 12, 20
                    If intCol >= 11 AndAlso strTable <> "URTZM" Then Return "NULL"
                    If intCol = 1 AndAlso strTable = "ZAIKO" Then Return "NULL"
                    Return strTable & "." & mstrColumn(intCol)
                Case Else
                    Return "SYOHN." & mstrColumn(intCol)
            End Select
        End Function

        ''' <summary>One source's SELECT: its group keys, the values strValues, and every condition.</summary>
        Private Function fncSelect(ByVal strTable As String, ByVal intKubun As Integer, ByVal intGroup As List(Of Integer),
                                   ByVal objPara As Dictionary(Of String, Object), ByVal strValues As String, Optional ByVal strHint As String = "") As String
            ' Each row is joined to its product in SYOHN by company and product code.
            Dim strSQL As String = "SELECT " & strHint & " " & String.Join(", ", intGroup.Select(Function(c) fncColumn(strTable, c) & " AS G" & mstrColumn(c))) &
                strValues & " FROM " & strTable & ", SYOHN WHERE " & strTable & ".KAISYA = :KAISYA AND SYOHN.KAISYA = " & strTable & ".KAISYA AND SYOHN.SYOHN = " & strTable & ".SYOHN"
            If intKubun > 0 Then strSQL &= " AND " & strTable & ".KUBUN = " & intKubun
            For Each intCol As Integer In mstrColumn.Keys
                ' A condition on a column the table lacks (NULL) is dropped for that part only.
                If Not gPara基本(intCol).blnWhereFlag OrElse fncColumn(strTable, intCol) = "NULL" Then Continue For
                Dim strCol As String = fncColumn(strTable, intCol)
                Dim lngList() As Long = fnc自由List(intCol)
                If lngList IsNot Nothing Then
                    ' A free list with no entries yields 1 = 0, so that part returns no rows.
                    ' Otherwise each value gets its own parameter, :L3_0, :L3_1 and so on.
                    strSQL &= If(lngList.Length = 0, " AND 1 = 0", " AND " & strCol & " IN (" & String.Join(", ", lngList.Select(Function(v, i) ":L" & intCol & "_" & i)) & ")")
                    For intI As Integer = 0 To lngList.Length - 1
                        objPara("L" & intCol & "_" & intI) = lngList(intI)
                    Next
                Else
                    ' The trailing underscore keeps :T7_ (condition 7's upper bound) apart from
                    ' :T7 (source 7's multiplier). Parts share the dictionary and overwrite it
                    ' with the same values.
                    strSQL &= " AND " & strCol & " BETWEEN :F" & intCol & " AND :T" & intCol & "_"
                    If intCol = 26 Then
                        ' Condition 26 compares strings, so it takes its bounds from the HINBAN
                        ' strings rather than lngFrom and lngTo.
                        objPara("F" & intCol) = gstrHINBANFrom : objPara("T" & intCol & "_") = gstrHINBANTo
                    Else
                        objPara("F" & intCol) = gPara基本(intCol).lngFrom : objPara("T" & intCol & "_") = gPara基本(intCol).lngTo
                    End If
                End If
            Next
            Return strSQL
        End Function

        ''' <summary>The free list of a condition column, or Nothing when it has none.</summary>
        Private Function fnc自由List(ByVal intCol As Integer) As Long()
            ' Only conditions 3, 6, 7, 8 and 29 can use a free list, and only while their Free
            ' flag is set.
            Select Case intCol
                Case 3 : If mblnTenpoFree Then Return fncList(mudtTENPO_SET, mintTENPO_Free_MAX)
                Case 6 : If mblnBumonFree Then Return fncList(mudtBUMON_SET, mintBUMON_Free_MAX)
                Case 7 : If mblnSiireFree Then Return fncList(mudtSIIRE_SET, mintSIIRE_Free_MAX)
                Case 8 : If mblnMakerFree Then Return fncList(mudtMAKER_SET, mintMAKER_Free_MAX)
                Case 29 : If mblnKisetuFree Then Return fncList(mudtKISETU_SET, mintKISETU_Free_MAX)
            End Select
            Return Nothing
        End Function

        Private Shared Function fncList(ByVal lngSet() As Long, ByVal intMax As Integer) As Long()
            ' A missing array counts as empty. A _Free_MAX of 0 also gives an empty list and
            ' therefore 1 = 0.
            Return If(lngSet, New Long() {}).Take(intMax).ToArray
        End Function
    End Class

End Namespace
