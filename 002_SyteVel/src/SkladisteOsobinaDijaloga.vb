Namespace Osobine_dijaloga

    ''' <summary>
    ''' Holds values of a dialog (size, position, last chosen series, ...) per form type for the
    ''' rest of the run, so a dialog opened again starts as it was left.
    ''' </summary>
    Public Class SkladisteOsobinaDijaloga
        Private Shared _instanca As New SkladisteOsobinaDijaloga
        Private _osobine As New Dictionary(Of String, Object)

        Public Shared ReadOnly Property Instanca() As SkladisteOsobinaDijaloga
            Get
                Return _instanca
            End Get
        End Property

        ''' <summary>
        ''' Returns Nothing when the value was never set for this form type.
        ''' </summary>
        Public Function VratiOsobinu(ByVal tipDijaloga As Type, ByVal naziv As String) As Object
            Dim vrednost As Object = Nothing
            _osobine.TryGetValue(tipDijaloga.FullName & "." & naziv, vrednost)
            Return vrednost
        End Function

        Public Sub PostaviOsobinu(ByVal tipDijaloga As Type, ByVal naziv As String, ByVal vrednost As Object)
            _osobine(tipDijaloga.FullName & "." & naziv) = vrednost
        End Sub
    End Class

End Namespace
