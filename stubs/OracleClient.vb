' スタブ（代替）: System.Data.OracleClient の代わり。Oracle サーバーはここでは動かないため、
' Npgsql を通して PostgreSQL へ中継する薄いクライアント。

Namespace System.Data.OracleClient

    Public Class OracleConnection
        Friend mnpgConnection As NpgsqlConnection

        Public Property ConnectionString As String

        Public ReadOnly Property State As ConnectionState
            Get
                If mnpgConnection Is Nothing Then Return ConnectionState.Closed
                Return mnpgConnection.State
            End Get
        End Property

        ''' <summary>
        ''' Calling Open again while open creates and opens a new connection here, whereas
        ''' OracleClient throws InvalidOperationException on an open connection.
        ''' </summary>
        Public Sub Open()
            mnpgConnection = New NpgsqlConnection(ConnectionString)
            mnpgConnection.Open()
        End Sub

        Public Sub Close()
            If mnpgConnection IsNot Nothing Then mnpgConnection.Close()
        End Sub

        Public Function BeginTransaction() As OracleTransaction
            Return New OracleTransaction(mnpgConnection.BeginTransaction())
        End Function
    End Class

    Public Class OracleTransaction
        Friend mnpgTransaction As NpgsqlTransaction

        Friend Sub New(ByVal npgTransaction As NpgsqlTransaction)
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
