Namespace cls共通処理

    ''' <summary>
    ''' The modal check list of a free selection, one form for all five: 1 店舗, 2 部門, 3 仕入先,
    ''' 4 メーカー, 5 季節 (その他名 1303). 決定 keeps the checks in the kind's array.
    ''' </summary>
    Public Class Frm選択
        Inherits Form

        ''' <summary>
        ''' One entry per list row, filled by subOK in row order.
        ''' </summary>
        Public Structure udtTENPO_SET
            Public blnTSEL As Boolean
            Public intCd As Integer
            Public strTNM As String
        End Structure

        Public Structure udtBUMON_SET
            Public blnBSEL As Boolean
            Public intCd As Integer
        End Structure

        Public Structure udtSEL
            Public blnSEL As Boolean
            Public intCd As Integer
        End Structure

        ''' <summary>
        ''' Each count is the row count of its list at the last 決定 for that kind.
        ''' </summary>
        Public mintTenpo_Max, mintBumon_Max, mintSiire_Max, mintmaker_Max, mintKisetu_Max As Integer
        Public mudtTENPO_SET() As udtTENPO_SET
        Public mudtBUMON_SET() As udtBUMON_SET
        Public mudtSiire_SET(), mudtmaker_SET(), mudtKISETU_SET() As udtSEL
        ''' <summary>The names of the checked entries, for the range screen's label.</summary>
        Public mstr選択名称 As String = ""

        Private ReadOnly mintKind As Integer
        ''' <summary>
        ''' CheckOnClick toggles an entry with one click instead of select-then-click.
        ''' </summary>
        Private ReadOnly mclbList As New CheckedListBox With {.Location = New Point(10, 10), .Size = New Size(300, 360), .CheckOnClick = True}
        Private ReadOnly mbtnOK As New Button With {.Text = "決定", .Location = New Point(130, 380)}
        ''' <summary>
        ''' Cancel closes through DialogResult and leaves the arrays and mstr選択名称 as they were.
        ''' </summary>
        Private ReadOnly mbtnCancel As New Button With {.Text = "取消", .Location = New Point(230, 380), .DialogResult = DialogResult.Cancel}
        Private mdtbList As DataTable

        Public Sub New(ByVal intKind As Integer)
            mintKind = intKind
            Me.Text = {"", "店舗選択", "部門選択", "仕入先選択", "メーカー選択", "季節選択"}(intKind)
            Me.ClientSize = New Size(320, 415)
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.Controls.AddRange(New Control() {mclbList, mbtnOK, mbtnCancel})
            Me.CancelButton = mbtnCancel
            ' 決定 carries no DialogResult of its own, so the dialog closes only after subOK has
            ' rebuilt the arrays.
            AddHandler mbtnOK.Click, AddressOf subOK
        End Sub

        ''' <summary>The list is read from its master when first shown; the checks stay between shows.</summary>
        Private Sub Frm選択_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            If mintKind = 5 Then
                ' Kind 5 lists the SNAME entries with MAIN 1303 for the company, using SUB as CD
                ' and NAME as NM, in SUB order.
                mdtbList = gobjCommDB.pfcSelect("SELECT SUB AS CD, NAME AS NM FROM SNAME WHERE KAISYA = :KAISYA AND MAIN = 1303 ORDER BY SUB", "KAISYA", gintIni会社)
            Else
                ' The other kinds read their master's list. subOK relies on the CD and NM columns
                ' existing there.
                mdtbList = {Nothing, gobjTenpo, gobjBumon, gobjSiire, gobjMaker}(mintKind).Fnc一覧_Get()
            End If
            For Each dRow As DataRow In mdtbList.Rows
                ' Items are added in row order, so item i is always row i. subOK relies on this to
                ' pair each check with its code.
                mclbList.Items.Add(dRow("CD").ToString & " " & dRow("NM").ToString.TrimEnd)
            Next
        End Sub

        Private Sub subOK(ByVal sender As Object, ByVal e As EventArgs)
            Dim intMax As Integer = mdtbList.Rows.Count
            Dim strNames As New List(Of String)
            Select Case mintKind
                ' Only this kind's array is rebuilt, sized to the row count. Zero rows give ReDim
                ' of -1, an empty array.
                Case 1 : mintTenpo_Max = intMax : ReDim mudtTENPO_SET(intMax - 1)
                Case 2 : mintBumon_Max = intMax : ReDim mudtBUMON_SET(intMax - 1)
                Case 3 : mintSiire_Max = intMax : ReDim mudtSiire_SET(intMax - 1)
                Case 4 : mintmaker_Max = intMax : ReDim mudtmaker_SET(intMax - 1)
                Case 5 : mintKisetu_Max = intMax : ReDim mudtKISETU_SET(intMax - 1)
            End Select
            For intI As Integer = 0 To intMax - 1
                Dim blnSEL As Boolean = mclbList.GetItemChecked(intI)
                Dim intCd As Integer = mdtbList.Rows(intI)("CD")
                Dim strNM As String = mdtbList.Rows(intI)("NM").ToString.TrimEnd
                ' Names are collected in list order, so checks on rows 2 and 5 give "name2,name5".
                If blnSEL Then strNames.Add(strNM)
                Select Case mintKind
                    Case 1 : mudtTENPO_SET(intI) = New udtTENPO_SET With {.blnTSEL = blnSEL, .intCd = intCd, .strTNM = strNM}
                    Case 2 : mudtBUMON_SET(intI) = New udtBUMON_SET With {.blnBSEL = blnSEL, .intCd = intCd}
                    Case 3 : mudtSiire_SET(intI) = New udtSEL With {.blnSEL = blnSEL, .intCd = intCd}
                    Case 4 : mudtmaker_SET(intI) = New udtSEL With {.blnSEL = blnSEL, .intCd = intCd}
                    Case 5 : mudtKISETU_SET(intI) = New udtSEL With {.blnSEL = blnSEL, .intCd = intCd}
                End Select
            Next
            mstr選択名称 = String.Join(",", strNames)
            Me.DialogResult = DialogResult.OK
        End Sub
    End Class

End Namespace
