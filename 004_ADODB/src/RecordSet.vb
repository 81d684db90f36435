' Reads an ODBC query result fully into memory and serves it through an ADO-style cursor position.
' Open stores each column as a list of DbItem values keyed by column name, one entry per row, and
' counts the rows. MoveFirst and MoveNext move an index into those lists, BOF and EOF compare it
' with the row count, and Fields or the default Item return the column's item at that index.
' DbItem also serves as a list element with an id and column texts.
Option Explicit On
Option Infer Off
Option Strict On
Imports System
Public Class DbItem

#Region "Private variables"
    Private _item As Object
    Private _id As Integer
    Private _data() As String
#End Region

#Region "Constructors"
    Friend Sub New(ByVal item As Object)
        Me._item = item
    End Sub

    ''' <summary>
    ''' One element of a list, as SyteVel's main dialog lists them: its id and the texts of its
    ''' columns.
    ''' </summary>
    Public Sub New(ByVal id As Integer, ByVal ParamArray data() As String)
        Me._id = id
        Me._data = data
    End Sub
#End Region

#Region "Public properties"
    ReadOnly Property Value() As Object
        Get
            Return Me._item
        End Get
    End Property

    ReadOnly Property ID() As Integer
        Get
            Return Me._id
        End Get
    End Property

    ''' <summary>
    ''' The element's first text, by which its list is sorted ("Data_1 ASC").
    ''' </summary>
    ReadOnly Property Data_1() As String
        Get
            ' Only items built from an id and texts have this array; on items built from a field
            ' value it is Nothing.
            Return Me._data(0)
        End Get
    End Property

    Function GetData(ByVal index As Integer) As String
        Return Me._data(index)
    End Function
#End Region

End Class

Public Class RecordSet

#Region "Private variables"
    Private _conn As Connection
    Private _reader As Odbc.OdbcDataReader
    Private _comm As Odbc.OdbcCommand
    Private _queryString As String
    Private _data As New Dictionary(Of String, List(Of DbItem))
    Private _internalCounter As Integer
    Private _recordCount As Integer = 0
#End Region

#Region "Public routines"
    
    Public Sub Open(ByVal queryString As String, ByVal conn As Connection)
        Me.Open(New Odbc.OdbcCommand(queryString, conn.ODBCConn), queryString, conn)
    End Sub
    ''' <summary>
    ''' Reads the result of a command that carries its own parameters.
    ''' </summary>
    Public Sub Open(ByVal command As Command)
        Me.Open(command.ODBCCommand, command.CommandText, command.ActiveConnection)
    End Sub
    Private Sub Open(ByVal comm As Odbc.OdbcCommand, ByVal queryString As String, ByVal conn As Connection)
        Try
            Me._conn = conn
            Me._queryString = queryString
            Me._comm = comm
            If Me._conn.InTransaction Then
                Me._comm.Transaction = Me._conn.Transaction
            End If
            Me._reader = Me._comm.ExecuteReader()
            ' 0 puts the cursor on the first row, while -1 marks an empty result, which then reads
            ' as both BOF and EOF.
            Me._internalCounter = CInt(IIf(Me._reader.HasRows, 0, -1))

            For i As Integer = 0 To Me._reader.FieldCount - 1
                ' Duplicate column names make Add throw, which ends in the handler below. Keys
                ' left from an earlier Open do the same, so Close is needed before reusing the
                ' object.
                Me._data.Add(Me._reader.GetName(i), New List(Of DbItem))
            Next

            While Me._reader.Read()
                For Each key As String In Me._data.Keys
                    ' Null fields are stored as DBNull.Value inside the item.
                    Me._data.Item(key).Add(New DbItem(Me._reader(key)))
                Next
                Me._recordCount += 1
            End While
            Me._reader.Close()
            ' The command is disposed after reading, including one that belongs to a Command
            ' passed to Open.
            Me._comm.Dispose()
        Catch ex As Exception
            If Me._reader IsNot Nothing AndAlso Not Me._reader.IsClosed Then Me._reader.Close()
            If Me._comm IsNot Nothing Then Me._comm.Dispose()
            Me._conn.LogError(String.Format("{0} ::: {1}", ex.Message, queryString))
            MsgBox("Application error has occured! Description of the problem is written in log file!")
        End Try
    End Sub

    Public Sub MoveFirst()
        Me._internalCounter = 0
    End Sub
    Public Sub MoveNext()
        ' Not bounded; EOF reports running past the last row.
        Me._internalCounter += 1
    End Sub
#End Region

#Region "Public properties"
    Public ReadOnly Property BOF() As Boolean
        Get
            Return Me._internalCounter < 0
        End Get
    End Property

    Public ReadOnly Property EOF() As Boolean
        Get
            ' For 3 rows the valid positions are 0 to 2, and EOF becomes true at 3; an empty set is at BOF and EOF at once, as in ADO.
            Return Me._internalCounter >= Me._recordCount OrElse Me._recordCount = 0
        End Get
    End Property

    ''' <summary>
    ''' The ADO form .Fields.Item(name), served by the default Item below.
    ''' </summary>
    Public Function Fields() As RecordSet
        Return Me
    End Function
    Default Public ReadOnly Property Item(ByVal columnName As String) As DbItem
        Get
            Return Me.Fields(columnName)
        End Get
    End Property

    Public Function Fields(ByVal columnName As String) As DbItem
        Try
            If Me._data.ContainsKey(columnName) Then
                ' The exact name is tried first, then its upper-case form. An unknown name, or a
                ' position outside the rows such as -1 or the row count, ends in the handler,
                ' which shows a message and returns an item holding DBNull.Value. With 3 rows,
                ' after three MoveNext calls the index is 3 and a DBNull item comes back.
                Return Me._data.Item(columnName).Item(Me._internalCounter)
            ElseIf Me._data.ContainsKey(columnName.ToUpper()) Then
                Return Me._data.Item(columnName.ToUpper()).Item(Me._internalCounter)
            Else
                Throw New Exception
            End If
        Catch ex As Exception
            MsgBox("DBase error!")
            Return New DbItem(DBNull.Value)
        End Try
    End Function
#End Region

#Region "Public subs"
    Public Sub Close()
        Me._data.Clear()
        Me._recordCount = 0
        ' -1 makes BOF true, and with no rows EOF is true as well, as after opening an empty
        ' result.
        Me._internalCounter = -1
    End Sub
#End Region

End Class
