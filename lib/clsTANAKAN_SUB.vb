Imports cls共通処理

Namespace clsTANAKAN_SUB

    ''' <summary>The stocktaking keys TANAKAN(KAISYA, TENPO, TNMTNO, SYOHN) of one terminal.</summary>
    Public Class mclsTANAKAN_SUB
        Public mintKAISYA, mintTENPO, mintTNMTNO As Integer

        ''' <summary>Replaces this terminal's TANAKAN rows with the keys (TENPO, SYOHN) of dtb.</summary>
        Public Function FncTANAKAN_SET_MT0714_Go(ByVal dtb As DataTable) As Boolean
            gobjCommDB.pfcExecute("DELETE FROM TANAKAN WHERE KAISYA = :KAISYA AND TNMTNO = :TNMTNO", "KAISYA", mintKAISYA, "TNMTNO", mintTNMTNO)
            For Each dRow As DataRow In dtb.Rows
                gobjCommDB.pfcExecute("INSERT INTO TANAKAN (KAISYA, TENPO, TNMTNO, SYOHN) VALUES (:KAISYA, :TENPO, :TNMTNO, :SYOHN)",
                                      "KAISYA", mintKAISYA, "TENPO", dRow("TENPO"), "TNMTNO", mintTNMTNO, "SYOHN", dRow("SYOHN"))
            Next
            Return True
        End Function
    End Class

End Namespace
