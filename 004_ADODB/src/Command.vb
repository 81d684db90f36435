' Wraps an ODBC command in an ADO-like form. A Command is bound to a Connection and carries SQL
' text and positional parameters. It either runs as a non-query through Execute or is handed to
' RecordSet.Open for reading. Parameters are made with CreateParameter and added with
' Parameters.Append, and the two enums give ADO names to ODBC type and direction values.
Option Explicit On
Option Infer Off
Option Strict On
Imports System
Public Class Command

#Region "Private variables"
    Private _comm As Odbc.OdbcCommand
    Private _conn As Connection
    Private _commandString As String
#End Region

#Region "Constructors"
    ''' <summary>
    ''' With no connection set, Execute fails inside its handler and, having no connection to log
    ''' to, only shows the message box.
    ''' </summary>
    Public Sub New()
        Me._comm = New Odbc.OdbcCommand()
    End Sub
    Public Sub New(ByRef conn As Connection)
        Me._comm = New Odbc.OdbcCommand()
        Me._conn = conn
        Me._comm.Connection = Me._conn.ODBCConn
        ' A transaction begun later on the connection is not picked up until ActiveConnection is
        ' assigned again.
        If Me._conn.InTransaction Then
            Me._comm.Transaction = Me._conn.Transaction
        End If
    End Sub
    Public Sub New(ByRef conn As Connection, ByVal commandString As String)
        Me.New(conn)
        Me._commandString = commandString
        Me._comm.CommandText = Me._commandString
    End Sub
#End Region

#Region "Public properties"

    Public Property CommandText() As String
        Get
            Return Me._commandString
        End Get
        Set(ByVal value As String)
            Me._commandString = value
            Me._comm.CommandText = Me._commandString
        End Set
    End Property

    Public Property ActiveConnection() As Connection
        Get
            Return Me._conn
        End Get
        Set(ByVal value As Connection)
            Me._conn = value
            Me._comm.Connection = Me._conn.ODBCConn
            If Me._conn.InTransaction Then
                Me._comm.Transaction = Me._conn.Transaction
            Else
                ' Clearing it stops a transaction of a previously assigned connection from staying
                ' on the command.
                Me._comm.Transaction = Nothing
            End If
        End Set
    End Property
    Public Sub let_ActiveConnection(ByRef conn As Connection)
        Me.ActiveConnection = conn
    End Sub
    Public ReadOnly Property Parameters() As Parameters
        Get
            ' Each call makes a new wrapper over the command's own collection, so appends made
            ' through any of them reach the command.
            Return New Parameters(Me._comm.Parameters)
        End Get
    End Property
    ''' <summary>
    ''' ODBC fills the "?" placeholders by position, so the name only labels the parameter.
    ''' </summary>
    Public Function CreateParameter(ByVal name As String, ByVal type As DataTypeEnum, ByVal direction As ParameterDirectionEnum, ByVal size As Integer, ByVal value As Object) As Odbc.OdbcParameter
        ' The parameter is not yet part of the command until Parameters.Append adds it. Each cast
        ' keeps the enum member's value, which is defined as the matching ODBC type or direction.
        Dim param As New Odbc.OdbcParameter(name, CType(type, Odbc.OdbcType), size)
        param.Direction = CType(direction, ParameterDirection)
        param.Value = value
        Return param
    End Function
    Friend ReadOnly Property ODBCCommand() As Odbc.OdbcCommand
        Get
            Return Me._comm
        End Get
    End Property
#End Region

#Region "Public routines"
    Public Function Execute() As Integer
        ' A failed execution returns -1; otherwise the value comes from ExecuteNonQuery.
        Dim retVal As Integer = -1
        Try
            retVal = Me._comm.ExecuteNonQuery()
        Catch ex As Exception
            ' The exception is not rethrown: its message goes to the connection's Errors list and,
            ' with the SQL text, to its log file.
            If Me._conn IsNot Nothing Then
                Me._conn.Errors.Add(ex.Message)
                Me._conn.LogError(String.Format("{0} ::: {1}", ex.Message, Me.CommandText))
            End If
            MsgBox("Application error has occured! Description of the problem is written in log file!")
        End Try
        Return retVal
    End Function
#End Region

End Class

Public Class Parameters
    Private _params As Odbc.OdbcParameterCollection
    Friend Sub New(ByVal params As Odbc.OdbcParameterCollection)
        Me._params = params
    End Sub
    Public Sub Append(ByVal param As Odbc.OdbcParameter)
        Me._params.Add(param)
    End Sub
    Public Sub Delete(ByVal index As Integer)
        Me._params.RemoveAt(index)
    End Sub
    Public ReadOnly Property Count() As Integer
        Get
            Return Me._params.Count
        End Get
    End Property
End Class

Public Enum DataTypeEnum
    adDouble = Odbc.OdbcType.Double
    adVarWChar = Odbc.OdbcType.NVarChar
End Enum

Public Enum ParameterDirectionEnum
    adParamInput = ParameterDirection.Input
End Enum
