' Stand-in for System.Data.OracleClient: the Oracle client classes the program calls, each handing on to Npgsql
' (PostgreSQL). Written from the callers in src/ (modH0520MT.vb, frmCsv.vb); SQL text is passed on unchanged.
Imports Npgsql

Namespace System.Data.OracleClient

    Public Class OracleConnection
        Implements IDisposable

        Friend ReadOnly Npg As New NpgsqlConnection()
        ' The transaction begun on this connection and not yet committed or rolled back.
        Friend CurrentTran As OracleTransaction

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String
            Get
                Return Npg.ConnectionString
            End Get
            Set(value As String)
                Npg.ConnectionString = value
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return Npg.State
            End Get
        End Property

        Public Sub Open()
            Npg.Open()
        End Sub

        Public Sub Close()
            CurrentTran = Nothing
            Npg.Close()
        End Sub

        Public Function CreateCommand() As OracleCommand
            Return New OracleCommand(Me)
        End Function

        Public Function BeginTransaction() As OracleTransaction
            CurrentTran = New OracleTransaction(Me, Npg.BeginTransaction())
            Return CurrentTran
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
            Npg.Dispose()
        End Sub

    End Class

    Public Class OracleTransaction

        Private ReadOnly mCnn As OracleConnection
        Friend ReadOnly Npg As NpgsqlTransaction
        Friend Finished As Boolean

        Friend Sub New(cnn As OracleConnection, tran As NpgsqlTransaction)
            mCnn = cnn
            Npg = tran
        End Sub

        Public Sub Commit()
            Try
                Npg.Commit()
            Finally
                Finish()
            End Try
        End Sub

        Public Sub Rollback()
            Try
                Npg.Rollback()
            Finally
                Finish()
            End Try
        End Sub

        Private Sub Finish()
            Finished = True
            If mCnn.CurrentTran Is Me Then mCnn.CurrentTran = Nothing
        End Sub

    End Class

    Public Class OracleParameterCollection

        Private ReadOnly mList As NpgsqlParameterCollection

        Friend Sub New(list As NpgsqlParameterCollection)
            mList = list
        End Sub

        ' ":NAME" markers and names work as they are. A String goes to the server untyped, so that, as with
        ' Oracle, "10" can be compared with a number column (BUMON in (:BUMON0)).
        Public Function AddWithValue(name As String, value As Object) As Object
            ' In this stub AddWithValue returns the parameter typed as Object, unlike
            ' System.Data.OracleClient, where it returns an OracleParameter.
            Dim p As New NpgsqlParameter(name, If(value, DBNull.Value))
            If TypeOf value Is String Then p.NpgsqlDbType = NpgsqlTypes.NpgsqlDbType.Unknown
            mList.Add(p)
            Return p
        End Function

    End Class

    Public Class OracleCommand
        Implements IDisposable

        Private ReadOnly mCnn As OracleConnection
        Private ReadOnly mCmd As New NpgsqlCommand()

        Public Property Transaction As OracleTransaction

        ''' <summary>
        ''' In this stub the constructor is Friend, so commands can only come from
        ''' OracleConnection.CreateCommand, unlike System.Data.OracleClient, whose OracleCommand
        ''' also has public constructors that take the command text and a connection.
        ''' </summary>
        Friend Sub New(cnn As OracleConnection)
            mCnn = cnn
            mCmd.Connection = cnn.Npg
            Parameters = New OracleParameterCollection(mCmd.Parameters)
        End Sub

        Public ReadOnly Property Parameters As OracleParameterCollection

        Public Property CommandText As String
            Get
                Return mCmd.CommandText
            End Get
            Set(value As String)
                mCmd.CommandText = value
            End Set
        End Property

        ' Joins the given transaction, else the one open on the connection (PostgreSQL has one per connection).
        Private Function Ready() As NpgsqlCommand
            Dim tr As OracleTransaction = If(Transaction, mCnn.CurrentTran)
            If tr IsNot Nothing AndAlso tr.Finished Then tr = mCnn.CurrentTran
            mCmd.Transaction = If(tr Is Nothing, Nothing, tr.Npg)
            Return mCmd
        End Function

        Public Function ExecuteReader() As OracleDataReader
            Return New OracleDataReader(Ready().ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Ready().ExecuteNonQuery()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mCmd.Dispose()
        End Sub

    End Class

    Public Class OracleDataReader
        Implements IDisposable

        Private ReadOnly mRdr As NpgsqlDataReader

        Friend Sub New(rdr As NpgsqlDataReader)
            mRdr = rdr
        End Sub

        Public Function Read() As Boolean
            Return mRdr.Read()
        End Function

        Default Public ReadOnly Property Item(i As Integer) As Object
            Get
                Return mRdr.GetValue(i)
            End Get
        End Property

        ' Column names come back lower case from PostgreSQL; the look-up ignores case.
        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return mRdr.GetValue(mRdr.GetOrdinal(name))
            End Get
        End Property

        Public Sub Close()
            mRdr.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mRdr.Dispose()
        End Sub

    End Class

End Namespace
