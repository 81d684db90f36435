<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportPodataka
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
        Me.XButtonOK = New OPP3CustomControls.xButton
        Me.XButtonCancel = New OPP3CustomControls.xButton
        Me.XTextBox_fajl = New OPP3CustomControls.xTextBox
        Me.XButton_openDijalog = New OPP3CustomControls.xButton
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.DataGridView_okovi = New System.Windows.Forms.DataGridView
        Me.DataGridView_profili = New System.Windows.Forms.DataGridView
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridView_okovi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_profili, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XButtonOK
        '
        Me.XButtonOK.Location = New System.Drawing.Point(504, 17)
        Me.XButtonOK.Name = "XButtonOK"
        Me.XButtonOK.Size = New System.Drawing.Size(144, 40)
        Me.XButtonOK.TabIndex = 0
        Me.XButtonOK.Text = "Uvezi podatke"
        Me.XButtonOK.UseVisualStyleBackColor = True
        '
        'XButtonCancel
        '
        Me.XButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.XButtonCancel.Location = New System.Drawing.Point(504, 63)
        Me.XButtonCancel.Name = "XButtonCancel"
        Me.XButtonCancel.Size = New System.Drawing.Size(144, 32)
        Me.XButtonCancel.TabIndex = 1
        Me.XButtonCancel.Text = "Odustani"
        Me.XButtonCancel.UseVisualStyleBackColor = True
        '
        'XTextBox_fajl
        '
        Me.XTextBox_fajl.BackColor = System.Drawing.Color.White
        Me.XTextBox_fajl.ForeColor = System.Drawing.Color.Black
        Me.XTextBox_fajl.Location = New System.Drawing.Point(18, 31)
        Me.XTextBox_fajl.Name = "XTextBox_fajl"
        Me.XTextBox_fajl.ReadOnly = True
        Me.XTextBox_fajl.Size = New System.Drawing.Size(404, 20)
        Me.XTextBox_fajl.TabIndex = 2
        '
        'XButton_openDijalog
        '
        Me.XButton_openDijalog.Location = New System.Drawing.Point(428, 31)
        Me.XButton_openDijalog.Name = "XButton_openDijalog"
        Me.XButton_openDijalog.Size = New System.Drawing.Size(25, 20)
        Me.XButton_openDijalog.TabIndex = 3
        Me.XButton_openDijalog.Text = ".."
        Me.XButton_openDijalog.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.XTextBox_fajl)
        Me.GroupBox1.Controls.Add(Me.XButton_openDijalog)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(471, 67)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Naziv fajla sa podacima"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DataGridView_okovi)
        Me.GroupBox2.Controls.Add(Me.DataGridView_profili)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 85)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(471, 541)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        '
        'DataGridView_okovi
        '
        Me.DataGridView_okovi.AllowUserToAddRows = False
        Me.DataGridView_okovi.AllowUserToDeleteRows = False
        Me.DataGridView_okovi.AllowUserToResizeRows = False
        Me.DataGridView_okovi.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView_okovi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView_okovi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_okovi.Location = New System.Drawing.Point(18, 300)
        Me.DataGridView_okovi.Name = "DataGridView_okovi"
        Me.DataGridView_okovi.RowHeadersVisible = False
        Me.DataGridView_okovi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView_okovi.Size = New System.Drawing.Size(435, 225)
        Me.DataGridView_okovi.TabIndex = 18
        Me.DataGridView_okovi.VirtualMode = True
        '
        'DataGridView_profili
        '
        Me.DataGridView_profili.AllowUserToAddRows = False
        Me.DataGridView_profili.AllowUserToDeleteRows = False
        Me.DataGridView_profili.AllowUserToResizeRows = False
        Me.DataGridView_profili.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView_profili.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView_profili.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_profili.Location = New System.Drawing.Point(18, 39)
        Me.DataGridView_profili.Name = "DataGridView_profili"
        Me.DataGridView_profili.RowHeadersVisible = False
        Me.DataGridView_profili.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView_profili.Size = New System.Drawing.Size(435, 241)
        Me.DataGridView_profili.TabIndex = 17
        Me.DataGridView_profili.VirtualMode = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 283)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Grupe okova"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Serije profila"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 632)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(471, 14)
        Me.ProgressBar1.TabIndex = 9
        '
        'ImportPodataka
        '
        Me.AcceptButton = Me.XButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.XButtonCancel
        Me.ClientSize = New System.Drawing.Size(660, 658)
        Me.ControlBox = False
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.XButtonCancel)
        Me.Controls.Add(Me.XButtonOK)
        Me.Name = "ImportPodataka"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Uvoz podataka iz fajla"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DataGridView_okovi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_profili, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XButtonOK As OPP3CustomControls.xButton
    Friend WithEvents XButtonCancel As OPP3CustomControls.xButton
    Friend WithEvents XTextBox_fajl As OPP3CustomControls.xTextBox
    Friend WithEvents XButton_openDijalog As OPP3CustomControls.xButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents DataGridView_okovi As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView_profili As System.Windows.Forms.DataGridView
End Class
