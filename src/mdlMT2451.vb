''' <summary>The program's own globals: the work tables, the screen definition and the print settings.</summary>
Public Module mdlMT2451

    ''' <summary>One chosen store: the column KOSUn it fills is its position in gudtTenpo.</summary>
    Public Structure udtTenpo
        Public intTenpo As Integer
        Public strTenpoNM As String
    End Structure

    Public Const gstrPGMID As String = "MT2451"
    Public gdtbMain As New DataTable
    Public gdtbZAIKO As New DataTable
    Public gdtbSyohn_Z As New DataTable
    Public gdtbSyohn_H As New DataTable
    Public gudtTenpo() As udtTenpo
    Public gintTenpo_Max As Integer
    Public gHeaderTitle As String = ""
    Public gudt項目Data(23) As udt項目Data
    Public gudtチェックボックス項目Data(2) As udtチェック項目Data
    Public gudtラジオボックス項目Data(3) As udtチェック項目Data
    Public gudt帳票ヘッダー項目Data(4) As udt帳票ヘッダー項目Data
    Public gudtCommandData(5) As udtCommandData
    Public gintRbn1_Type As Integer
    Public gblnChk2_1 As Boolean
    Public gintZAIKO_GET As Integer
    Public gintSyohnTenpoLock As Integer
    Public gintPrintType As Integer
    Public gstrPrinterNm As String = ""
    Public gFrm抽出表示 As FrmMT2451_抽出表示

    ''' <summary>The name of maker intMaker, "" when there is none.</summary>
    Public Function fncMaker_Nm_Get(ByVal intMaker As Integer) As String
        Return gobjMaker.Fnc名称_Get(intMaker)
    End Function

End Module
