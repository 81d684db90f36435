' Holds one ODBC connection, the transaction begun on it, an in-memory list of error messages and
' a file logger. Open must come before Close, BeginTrans, State or DatabasePath, because they all
' use the connection it creates. Command and RecordSet read Transaction and InTransaction to
' attach the open transaction to their own commands.
Option Explicit On
Option Infer Off
Option Strict On
Imports System
Public Class Connection

#Region "Private variables"
    Private _conn As Odbc.OdbcConnection = Nothing
    Private _connectionString As String
    Private _transaction As Odbc.OdbcTransaction
    Private _errors As List(Of String) = New List(Of String)
    Private _inTransaction As Boolean = False
#End Region

#Region "Public functions"
    Public Sub Open(ByVal connectionString As String)
        Me._connectionString = connectionString
        Me._conn = New Odbc.OdbcConnection(connectionString)
        Me._conn.Open()
    End Sub
    Public Sub Close()
        Me._conn.Close()
    End Sub
    Public Sub BeginTrans()
        Me._transaction = Me._conn.BeginTransaction()
        Me._inTransaction = True
    End Sub
    ''' <summary>
    ''' With no transaction open, only the flag is reset, so a second call here or in CommitTrans
    ''' does nothing more.
    ''' </summary>
    Public Sub RollbackTrans()
        If Not Me._transaction Is Nothing Then
            Me._transaction.Rollback()
            Me._transaction.Dispose()
        End If
        Me._transaction = Nothing
        Me._inTransaction = False
    End Sub
    Public Sub CommitTrans()
        If Not Me._transaction Is Nothing Then
            Me._transaction.Commit()
            Me._transaction.Dispose()
        End If
        Me._transaction = Nothing
        Me._inTransaction = False
    End Sub
#End Region

#Region "Public properties"
    Public ReadOnly Property Errors() As List(Of String)
        Get
            Return Me._errors
        End Get
    End Property
    Public ReadOnly Property Transaction() As Odbc.OdbcTransaction
        Get
            Return Me._transaction
        End Get
    End Property
    Public ReadOnly Property ODBCConn() As Odbc.OdbcConnection
        Get
            Return Me._conn
        End Get
    End Property
    Friend ReadOnly Property InTransaction() As Boolean
        Get
            Return Me._inTransaction
        End Get
    End Property
    Public ReadOnly Property State() As Integer
        Get
            ' The ConnectionState value as an integer, for example 0 when closed and 1 when open.
            Return CInt(Me._conn.State)
        End Get
    End Property
    Public Property ConnectionString() As String
        Get
            Return Me._connectionString
        End Get
        Set(ByVal value As String)
            ' Only stores the text; an already open connection keeps the string it was opened
            ' with.
            Me._connectionString = value
        End Set
    End Property
    Public ReadOnly Property DatabasePath() As String
        Get
            Return Me._conn.Database
        End Get
    End Property
#End Region

#Region "Public subs"
    Public Sub LogError(ByVal errorDescription As String)
        Dim messageContainer As Text.StringBuilder = New Text.StringBuilder
        messageContainer.AppendFormat("{0} ::: {1}", Date.Now, errorDescription)
        ' Appends to ErrLog.dat in the working directory as UTF-16 text. Each line is the time,
        ' then " ::: ", then the description, which callers build as message ::: SQL.
        Dim wr As New IO.StreamWriter("ErrLog.dat", True, Text.Encoding.Unicode)
        wr.WriteLine(messageContainer.ToString())
        wr.Flush()
        wr.Close()
    End Sub
#End Region

End Class
