Option Strict On
Option Explicit On

Imports System.Collections.Generic

''' <summary>
''' Routes program start by argument count. Zero or one argument opens the main form, and two
''' arguments may first set a logged-in user ID. Six or more arguments run a version-check dialog
''' whose result becomes the process exit code. The three predicates below are passed to
''' List.FindIndex to find each switch, and the argument right after a switch is taken as its value.
''' </summary>
Module TordaTo


    ''' <summary>
    ''' Program entry point
    ''' </summary>
    ''' <param name="CmdArgs"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Current application's command line options are:
    ''' 0 = without parameters
    ''' 1 = a file to import (.op3)
    ''' ====================================
    ''' /checkVersion &lt; remoteVersion &gt;
    ''' /code &lt; updateCode &gt;
    ''' /buildVersion &lt; buildNumber &gt;
    ''' ====================================
    ''' </remarks>
    <STAThread()>
    Public Function Main(ByVal CmdArgs() As String) As Integer
        Dim appParams As List(Of String) = New List(Of String)(CmdArgs.Length)
        appParams.AddRange(CmdArgs)

        If appParams.Count <= 1 Then
            'No parameters, or a file to import (MainFrame_Load imports it)
            MainFrame.DefInstance.ShowDialog()
            Return 0
        ElseIf appParams.Count = 2 Then
            'Login request
            'appParams(0) = "/user"
            'appParams(1) = passed user ID
            If (String.Compare(appParams(0), "/user") = 0) Then
                Dim tmp As Integer = -1
                ' On a non-numeric ID, TryParse resets tmp to 0, not -1, so loggedUserID becomes
                ' 0.
                Integer.TryParse(appParams(1), tmp)
                MainFrame.loggedUserID = tmp
            End If
            MainFrame.DefInstance.ShowDialog()
            Return 0
        ElseIf CmdArgs.Length >= 6 Then
            Dim silent As Boolean = appParams.Contains("/silent")
            Dim checkVerCode As String = String.Empty
            Dim buildVerCode As String = String.Empty
            Dim updateCode As String = String.Empty

            Dim checkVerParam As Integer = appParams.FindIndex(AddressOf IsCheckVersion)
            Dim codeParam As Integer = appParams.FindIndex(AddressOf IsCode)
            Dim buildParam As Integer = appParams.FindIndex(AddressOf isBuildVersion)

            ' A switch that is absent or is the last argument has no value after it, so the run
            ' ends with 0 and no dialog. For example, "/code" at index 5 of six arguments equals
            ' Count - 1.
            If checkVerParam = -1 Or checkVerParam = appParams.Count - 1 Then
                Return 0
            End If

            If codeParam = -1 Or codeParam = appParams.Count - 1 Then
                Return 0
            End If

            If buildParam = -1 Or buildParam = appParams.Count - 1 Then
                Return 0
            End If

            Dim updatedb As New CheckVersion(appParams(checkVerParam + 1), appParams(codeParam + 1), appParams(buildParam + 1), silent)
            ' OK maps to 3, Cancel to 2 and any other result to 0.
            Select Case updatedb.ShowDialog()
                Case Windows.Forms.DialogResult.OK
                    Return 3
                Case Windows.Forms.DialogResult.Cancel
                    Return 2
                Case Else
                    Return 0
            End Select
        End If
    End Function

    Public Function IsCheckVersion(ByVal exp As String) As Boolean
        ' CompareTo is case-sensitive, so "/checkversion" is not matched.
        Return (exp.CompareTo("/checkVersion") = 0)
    End Function

    Public Function IsCode(ByVal exp As String) As Boolean
        Return (exp.CompareTo("/code") = 0)
    End Function

    Public Function isBuildVersion(ByVal exp As String) As Boolean
        Return (exp.CompareTo("/buildVersion") = 0)
    End Function

End Module
