Partial Class LocalizedForm

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'LocalizedForm
        '
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Name = "LocalizedForm"
        Me.ResumeLayout(False)

    End Sub

End Class
