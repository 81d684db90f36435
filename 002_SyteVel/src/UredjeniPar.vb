''' <summary>
''' A pair held by the list and combo boxes of the screens: Prvi is the shown text (or a value such
''' as a price), Drugi the id. A box shows Prvi through ToString.
''' </summary>
Public Class UredjeniPar
    Public Prvi As Object
    Public Drugi As Integer

    Public Sub New(ByVal prvi As Object, ByVal drugi As Integer)
        Me.Prvi = prvi
        Me.Drugi = drugi
    End Sub

    Public Overrides Function ToString() As String
        Return Convert.ToString(Prvi)
    End Function
End Class
