' スタブ（代替）: System.Data.OracleClient の代わり。Oracle サーバーはここでは動かないため、
' Npgsql を通して PostgreSQL へ中継する薄いクライアント。

Namespace System.Data.OracleClient

    Public Class OracleConnection
        Implements IDisposable

        Friend mnpgConnection As NpgsqlConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal strConnectionString As String)
            ConnectionString = strConnectionString
        End Sub

        Public Property ConnectionString As String

        Public ReadOnly Property State As ConnectionState
            Get
                If mnpgConnection Is Nothing Then Return ConnectionState.Closed
                Return mnpgConnection.State
            End Get
        End Property

        Public Sub Open()
            mnpgConnection = New NpgsqlConnection(ConnectionString)
            mnpgConnection.Open()
        End Sub

        Public Sub Close()
            If mnpgConnection IsNot Nothing Then mnpgConnection.Close()
        End Sub

        Public Function BeginTransaction() As OracleTransaction
            Return New OracleTransaction(Me, mnpgConnection.BeginTransaction())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class OracleTransaction
        Friend mobjConnection As OracleConnection
        Friend mnpgTransaction As NpgsqlTransaction

        Friend Sub New(ByVal objConnection As OracleConnection, ByVal npgTransaction As NpgsqlTransaction)
            mobjConnection = objConnection
            mnpgTransaction = npgTransaction
        End Sub

        Public Sub Commit()
            mnpgTransaction.Commit()
        End Sub

        Public Sub Rollback()
            mnpgTransaction.Rollback()
        End Sub
    End Class

End Namespace
