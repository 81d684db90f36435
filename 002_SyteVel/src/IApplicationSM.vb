''' <summary>
''' What the program tells about itself (ClsAssInfo reads it from the assembly).
''' </summary>
Public Interface IApplicationSM
    ReadOnly Property Company() As String
    ReadOnly Property Copyright() As String
    ReadOnly Property Description() As String
    ReadOnly Property Product() As String
    ReadOnly Property Title() As String
    ReadOnly Property Trademark() As String
    ReadOnly Property Version() As String
End Interface
