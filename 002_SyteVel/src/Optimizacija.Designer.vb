<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Optimizacija
    Inherits LocalizedForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmb_grp_prof = New OPP3CustomControls.xComboBox
        Me.DataGridView_elementi = New System.Windows.Forms.DataGridView
        Me.SIFRA_GL_PROF = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.IME_GL_PROF = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NAZIV_OJ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NOMINALNA_DUZINA = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DEBLJINA_NOZA = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PRVI_REZ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DOD_GUBITAK = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MINIMALNA_NOMINALNA = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.KORAK_KONTRA_OPTIMIZACIJE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btn_sacuvaj = New OPP3CustomControls.xButton
        Me.ButtonCancel = New OPP3CustomControls.xButton
        CType(Me.DataGridView_elementi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(216, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Serija profila"
        '
        'cmb_grp_prof
        '
        Me.cmb_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.cmb_grp_prof.Location = New System.Drawing.Point(16, 24)
        Me.cmb_grp_prof.Name = "cmb_grp_prof"
        Me.cmb_grp_prof.Size = New System.Drawing.Size(245, 21)
        Me.cmb_grp_prof.Sorted = True
        Me.cmb_grp_prof.TabIndex = 1
        '
        'DataGridView_elementi
        '
        Me.DataGridView_elementi.AllowUserToAddRows = False
        Me.DataGridView_elementi.AllowUserToDeleteRows = False
        Me.DataGridView_elementi.AllowUserToResizeRows = False
        Me.DataGridView_elementi.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView_elementi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView_elementi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_elementi.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SIFRA_GL_PROF, Me.IME_GL_PROF, Me.NAZIV_OJ, Me.NOMINALNA_DUZINA, Me.DEBLJINA_NOZA, Me.PRVI_REZ, Me.DOD_GUBITAK, Me.MINIMALNA_NOMINALNA, Me.KORAK_KONTRA_OPTIMIZACIJE})
        Me.DataGridView_elementi.Location = New System.Drawing.Point(16, 51)
        Me.DataGridView_elementi.Name = "DataGridView_elementi"
        Me.DataGridView_elementi.RowHeadersVisible = False
        Me.DataGridView_elementi.Size = New System.Drawing.Size(720, 360)
        Me.DataGridView_elementi.TabIndex = 2
        '
        'SIFRA_GL_PROF
        '
        Me.SIFRA_GL_PROF.HeaderText = "Sifra"
        Me.SIFRA_GL_PROF.Name = "SIFRA_GL_PROF"
        Me.SIFRA_GL_PROF.ReadOnly = True
        Me.SIFRA_GL_PROF.Width = 90
        '
        'IME_GL_PROF
        '
        Me.IME_GL_PROF.HeaderText = "Naziv"
        Me.IME_GL_PROF.Name = "IME_GL_PROF"
        Me.IME_GL_PROF.ReadOnly = True
        Me.IME_GL_PROF.Width = 160
        '
        'NAZIV_OJ
        '
        Me.NAZIV_OJ.HeaderText = "Naziv"
        Me.NAZIV_OJ.Name = "NAZIV_OJ"
        Me.NAZIV_OJ.ReadOnly = True
        Me.NAZIV_OJ.Width = 160
        '
        'NOMINALNA_DUZINA
        '
        Me.NOMINALNA_DUZINA.HeaderText = "Nominalna duzina"
        Me.NOMINALNA_DUZINA.Name = "NOMINALNA_DUZINA"
        Me.NOMINALNA_DUZINA.ValueType = GetType(Double)
        Me.NOMINALNA_DUZINA.Width = 80
        '
        'DEBLJINA_NOZA
        '
        Me.DEBLJINA_NOZA.HeaderText = "Debljina noza"
        Me.DEBLJINA_NOZA.Name = "DEBLJINA_NOZA"
        Me.DEBLJINA_NOZA.ValueType = GetType(Double)
        Me.DEBLJINA_NOZA.Width = 80
        '
        'PRVI_REZ
        '
        Me.PRVI_REZ.HeaderText = "Prvi rez"
        Me.PRVI_REZ.Name = "PRVI_REZ"
        Me.PRVI_REZ.ValueType = GetType(Double)
        Me.PRVI_REZ.Width = 80
        '
        'DOD_GUBITAK
        '
        Me.DOD_GUBITAK.HeaderText = "Dodatni gubitak"
        Me.DOD_GUBITAK.Name = "DOD_GUBITAK"
        Me.DOD_GUBITAK.ValueType = GetType(Double)
        Me.DOD_GUBITAK.Width = 80
        '
        'MINIMALNA_NOMINALNA
        '
        Me.MINIMALNA_NOMINALNA.HeaderText = "Minimalna nominalna"
        Me.MINIMALNA_NOMINALNA.Name = "MINIMALNA_NOMINALNA"
        Me.MINIMALNA_NOMINALNA.ValueType = GetType(Double)
        Me.MINIMALNA_NOMINALNA.Width = 80
        '
        'KORAK_KONTRA_OPTIMIZACIJE
        '
        Me.KORAK_KONTRA_OPTIMIZACIJE.HeaderText = "Korak kontra optimizacije"
        Me.KORAK_KONTRA_OPTIMIZACIJE.Name = "KORAK_KONTRA_OPTIMIZACIJE"
        Me.KORAK_KONTRA_OPTIMIZACIJE.ValueType = GetType(Double)
        Me.KORAK_KONTRA_OPTIMIZACIJE.Width = 80
        '
        'btn_sacuvaj
        '
        Me.btn_sacuvaj.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_sacuvaj.Location = New System.Drawing.Point(745, 51)
        Me.btn_sacuvaj.Name = "btn_sacuvaj"
        Me.btn_sacuvaj.Size = New System.Drawing.Size(133, 35)
        Me.btn_sacuvaj.TabIndex = 3
        Me.btn_sacuvaj.Text = "Sacuvaj izmene"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(745, 92)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(133, 24)
        Me.ButtonCancel.TabIndex = 4
        Me.ButtonCancel.Text = "Odustani"
        '
        'Optimizacija
        '
        Me.AcceptButton = Me.btn_sacuvaj
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(890, 424)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.btn_sacuvaj)
        Me.Controls.Add(Me.DataGridView_elementi)
        Me.Controls.Add(Me.cmb_grp_prof)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Optimizacija"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Elementi optimizacije profila"
        CType(Me.DataGridView_elementi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
    Friend WithEvents DataGridView_elementi As System.Windows.Forms.DataGridView
    Friend WithEvents SIFRA_GL_PROF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IME_GL_PROF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NAZIV_OJ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NOMINALNA_DUZINA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DEBLJINA_NOZA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PRVI_REZ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DOD_GUBITAK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MINIMALNA_NOMINALNA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KORAK_KONTRA_OPTIMIZACIJE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btn_sacuvaj As OPP3CustomControls.xButton
    Friend WithEvents ButtonCancel As OPP3CustomControls.xButton
End Class
