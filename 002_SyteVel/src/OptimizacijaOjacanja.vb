''' <summary>
''' Elementi optimizacije ojacanja: Optimizacija over the reinforcements of a series (OJ_PROF), which
''' hold only the nominal length and the blade thickness.
''' </summary>
Public Class OptimizacijaOjacanja
    Inherits Optimizacija

    Public Sub New()
        MyBase.New("OJ_PROF", "ID_OJ_PROF", "SIFRA_GL_PROF", "IME_GL_PROF", "PRVI_REZ", "DOD_GUBITAK", "MINIMALNA_NOMINALNA", "KORAK_KONTRA_OPTIMIZACIJE")
        Me.Text = "Elementi optimizacije ojacanja"
    End Sub
End Class
