Option Strict Off
Option Explicit On
Partial Public Class rabatne_grupe_profine
	Inherits LocalizedForm

    Friend WithEvents XButton_nova_grupa As OPP3CustomControls.xButton
    Friend WithEvents lst_detalji As System.Windows.Forms.ListView
    Friend WithEvents ButtonCancel As OPP3CustomControls.xButton

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Friend WithEvents btn_promena_podataka As OPP3CustomControls.xButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btn_promena_podataka = New OPP3CustomControls.xButton()
        Me.ButtonCancel = New OPP3CustomControls.xButton()
        Me.XButton_nova_grupa = New OPP3CustomControls.xButton()
        Me.lst_detalji = New System.Windows.Forms.ListView()
        Me.SuspendLayout()
        '
        'btn_promena_podataka
        '
        Me.btn_promena_podataka.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_promena_podataka.Enabled = False
        Me.btn_promena_podataka.Location = New System.Drawing.Point(423, 12)
        Me.btn_promena_podataka.Name = "btn_promena_podataka"
        Me.btn_promena_podataka.Size = New System.Drawing.Size(133, 35)
        Me.btn_promena_podataka.TabIndex = 12
        Me.btn_promena_podataka.Text = "Promena podataka"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(423, 349)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(133, 24)
        Me.ButtonCancel.TabIndex = 19
        Me.ButtonCancel.Text = "Zatvori dijalog"
        '
        'XButton_nova_grupa
        '
        Me.XButton_nova_grupa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XButton_nova_grupa.Location = New System.Drawing.Point(423, 53)
        Me.XButton_nova_grupa.Name = "XButton_nova_grupa"
        Me.XButton_nova_grupa.Size = New System.Drawing.Size(133, 29)
        Me.XButton_nova_grupa.TabIndex = 20
        Me.XButton_nova_grupa.Text = "Nova grupa"
        '
        'lst_detalji
        '
        Me.lst_detalji.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lst_detalji.FullRowSelect = True
        Me.lst_detalji.GridLines = True
        Me.lst_detalji.HideSelection = False
        Me.lst_detalji.Location = New System.Drawing.Point(12, 12)
        Me.lst_detalji.MultiSelect = False
        Me.lst_detalji.Name = "lst_detalji"
        Me.lst_detalji.Size = New System.Drawing.Size(395, 359)
        Me.lst_detalji.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lst_detalji.TabIndex = 21
        Me.lst_detalji.UseCompatibleStateImageBehavior = False
        Me.lst_detalji.View = System.Windows.Forms.View.Details
        '
        'rabatne_grupe_profine
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(569, 400)
        Me.ControlBox = False
        Me.Controls.Add(Me.lst_detalji)
        Me.Controls.Add(Me.XButton_nova_grupa)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.btn_promena_podataka)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MinimumSize = New System.Drawing.Size(571, 402)
        Me.Name = "rabatne_grupe_profine"
        Me.ShowInTaskbar = False
        Me.Text = "Grupe troskova"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
