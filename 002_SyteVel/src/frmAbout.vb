''' <summary>
''' Pomoc, O programu: the program's name, version, copyright and company, as ClsAssInfo reads them
''' from the assembly.
''' </summary>
Public Class frmAbout
    Inherits LocalizedForm

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ApplyLocalization(0)

        Dim info As IApplicationSM = New ClsAssInfo
        lbl_naziv.Text = info.Product
        ' The captions come from the designer or PREVOD_DB; the values follow them.
        lbl_verzija.Text &= " " & info.Version
        lbl_copyright.Text = info.Copyright
        lbl_kompanija.Text = info.Company
    End Sub

    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        Me.Close()
    End Sub
End Class
