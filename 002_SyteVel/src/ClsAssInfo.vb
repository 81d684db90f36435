' Reports metadata about the assembly that contains this class to callers using IApplicationSM.
' The constructor captures that assembly once, and each text property reads one assembly-level
' attribute from it on every call. Version and Display instead read the version resource of the
' assembly's file on disk, so they reflect the file version rather than the assembly version.
Option Explicit On 
Imports System.Reflection
Public Class ClsAssInfo
    Implements IApplicationSM
    ''' <summary>
    ''' Set only in the constructor; GetExecutingAssembly yields the assembly holding this code,
    ''' which need not be the program's entry assembly.
    ''' </summary>
    Private m_AssInfo As Assembly
    Public Sub New()
        m_AssInfo = Assembly.GetExecutingAssembly()
    End Sub
    Public ReadOnly Property Company() As String Implements IApplicationSM.Company
        Get
            Dim t As Type = GetType(System.Reflection.AssemblyCompanyAttribute)
            ' Index 0 is taken without checking the count, so the assembly must declare this
            ' attribute or the empty result array throws; every attribute property below shares
            ' this precondition.
            Dim att As System.Reflection.AssemblyCompanyAttribute = m_AssInfo.GetCustomAttributes(t, False)(0)
            Return att.Company.ToString
        End Get
    End Property
    Public ReadOnly Property Copyright() As String Implements IApplicationSM.Copyright
        Get
            Dim t As Type = GetType(System.Reflection.AssemblyCopyrightAttribute)
            Dim att As System.Reflection.AssemblyCopyrightAttribute = m_AssInfo.GetCustomAttributes(t, False)(0)
            ' Builds a new string from the characters, giving the same text as the attribute
            ' value.
            Return New String(att.Copyright.ToCharArray)
        End Get
    End Property
    ReadOnly Property Description() As String Implements IApplicationSM.Description
        Get
            Dim t As Type = GetType(System.Reflection.AssemblyDescriptionAttribute)
            Dim att As System.Reflection.AssemblyDescriptionAttribute = m_AssInfo.GetCustomAttributes(t, False)(0)
            Return att.Description.ToString
        End Get
    End Property
    ReadOnly Property Product() As String Implements IApplicationSM.Product
        Get
            Dim t As Type = GetType(System.Reflection.AssemblyProductAttribute)
            Dim att As System.Reflection.AssemblyProductAttribute = m_AssInfo.GetCustomAttributes(t, False)(0)
            Return att.Product.ToString
        End Get
    End Property
    ReadOnly Property Title() As String Implements IApplicationSM.Title
        Get
            Dim t As Type = GetType(System.Reflection.AssemblyTitleAttribute)
            Dim att As System.Reflection.AssemblyTitleAttribute = m_AssInfo.GetCustomAttributes(t, False)(0)
            Return att.Title.ToString
        End Get
    End Property
    ReadOnly Property Trademark() As String Implements IApplicationSM.Trademark
        Get
            Dim t As Type = GetType(AssemblyTrademarkAttribute)
            Dim att As AssemblyTrademarkAttribute = m_AssInfo.GetCustomAttributes(t, False)(0)
            Return att.Trademark.ToString
        End Get
    End Property
    ReadOnly Property Version() As String Implements IApplicationSM.Version
        Get
            Dim ass As System.Reflection.Assembly
            ass = System.Reflection.Assembly.GetExecutingAssembly
            Dim verInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(ass.Location)
            Return verInfo.FileMajorPart & "." & verInfo.FileMinorPart & "." & verInfo.FileBuildPart
        End Get
    End Property
    Function Display() As String
        Dim ass As System.Reflection.Assembly
        ass = System.Reflection.Assembly.GetExecutingAssembly
        Dim verInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(ass.Location)
        ' Reads the same file version resource as Version but returns its free-text Comments
        ' entry.
        Return verInfo.Comments
    End Function

End Class
