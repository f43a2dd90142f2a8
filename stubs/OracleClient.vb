' Stand-in for System.Data.OracleClient: the Oracle client and server can't be had here, so these
' classes hand every call on to Npgsql against the local PostgreSQL that stands in for the server.
' Only the members that the program calls are here; SQL keeps Oracle's :name parameters.
Imports Npgsql

Namespace System.Data.OracleClient

    Public Class OracleConnection
        Friend ReadOnly mcnn As NpgsqlConnection

        Public Sub New()
            mcnn = New NpgsqlConnection()
        End Sub

        Public Sub New(ByVal strConnect As String)
            mcnn = New NpgsqlConnection(strConnect)
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return mcnn.State
            End Get
        End Property

        Public Sub Open()
            mcnn.Open()
        End Sub

        Public Sub Close()
            mcnn.Close()
        End Sub

        Public Function BeginTransaction() As OracleTransaction
            Return New OracleTransaction(mcnn.BeginTransaction())
        End Function
    End Class

    Public Class OracleTransaction
        Private ReadOnly mtrn As NpgsqlTransaction

        Friend Sub New(ByVal trn As NpgsqlTransaction)
            mtrn = trn
        End Sub

        Public Sub Commit()
            mtrn.Commit()
        End Sub

        Public Sub Rollback()
            mtrn.Rollback()
        End Sub
    End Class

    Public Class OracleCommand
        Friend ReadOnly mcmd As NpgsqlCommand

        Public Sub New(ByVal strSQL As String, ByVal cnn As OracleConnection)
            mcmd = New NpgsqlCommand(strSQL, cnn.mcnn)
        End Sub

        Public ReadOnly Property Parameters As OracleParameterCollection
            Get
                Return New OracleParameterCollection(mcmd)
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return mcmd.ExecuteNonQuery()
        End Function
    End Class

    Public Class OracleParameterCollection
        Private ReadOnly mcmd As NpgsqlCommand

        Friend Sub New(ByVal cmd As NpgsqlCommand)
            mcmd = cmd
        End Sub

        ''' <summary>
        ''' This stub's AddWithValue is a Sub and returns nothing, unlike System.Data.OracleClient,
        ''' where it returns the added OracleParameter.
        ''' </summary>
        Public Sub AddWithValue(ByVal strName As String, ByVal objValue As Object)
            mcmd.Parameters.AddWithValue(strName, objValue)
        End Sub
    End Class

    Public Class OracleDataAdapter
        Private ReadOnly mcmd As OracleCommand

        Public Sub New(ByVal cmd As OracleCommand)
            mcmd = cmd
        End Sub

        Public Function Fill(ByVal dtb As DataTable) As Integer
            Using adp As New NpgsqlDataAdapter(mcmd.mcmd)
                Return adp.Fill(dtb)
            End Using
        End Function
    End Class

End Namespace
