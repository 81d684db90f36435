namespace OPP3CustomControls
{
	partial class xFindBox
	{
		private System.ComponentModel.IContainer components = null;

		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Component Designer generated code

		private void InitializeComponent()
		{
			this.panel1 = new System.Windows.Forms.Panel();
			this.xTextBox_value = new OPP3CustomControls.xTextBox();
			this.xButton_frw = new OPP3CustomControls.xButton();
			this.xButton_bck = new OPP3CustomControls.xButton();
			this.panel1.SuspendLayout();
			this.SuspendLayout();
			// 
			// panel1
			// 
			this.panel1.Controls.Add(this.xTextBox_value);
			this.panel1.Controls.Add(this.xButton_frw);
			this.panel1.Controls.Add(this.xButton_bck);
			this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel1.Location = new System.Drawing.Point(0, 0);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(418, 27);
			this.panel1.TabIndex = 0;
			// 
			// xTextBox_value
			// 
			this.xTextBox_value.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
				| System.Windows.Forms.AnchorStyles.Right)));
			this.xTextBox_value.BackColor = System.Drawing.Color.White;
			this.xTextBox_value.ForeColor = System.Drawing.Color.Black;
			this.xTextBox_value.Location = new System.Drawing.Point(0, 4);
			this.xTextBox_value.Name = "xTextBox_value";
			this.xTextBox_value.Size = new System.Drawing.Size(357, 20);
			this.xTextBox_value.TabIndex = 0;
			this.xTextBox_value.TextChanged += new System.EventHandler(this.xTextBox_value_TextChanged);
			// 
			// xButton_frw
			// 
			this.xButton_frw.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.xButton_frw.FlatAppearance.BorderSize = 0;
			this.xButton_frw.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.xButton_frw.Image = global::OPP3CustomControls.Properties.Resources.next;
			this.xButton_frw.Location = new System.Drawing.Point(392, 0);
			this.xButton_frw.Name = "xButton_frw";
			this.xButton_frw.Size = new System.Drawing.Size(26, 26);
			this.xButton_frw.TabIndex = 2;
			this.xButton_frw.UseVisualStyleBackColor = true;
			this.xButton_frw.Click += new System.EventHandler(this.xButton_frw_Click);
			// 
			// xButton_bck
			// 
			this.xButton_bck.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.xButton_bck.FlatAppearance.BorderSize = 0;
			this.xButton_bck.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.xButton_bck.Image = global::OPP3CustomControls.Properties.Resources.previous;
			this.xButton_bck.Location = new System.Drawing.Point(363, 0);
			this.xButton_bck.Name = "xButton_bck";
			this.xButton_bck.Size = new System.Drawing.Size(26, 26);
			this.xButton_bck.TabIndex = 1;
			this.xButton_bck.UseVisualStyleBackColor = true;
			this.xButton_bck.Click += new System.EventHandler(this.xButton_bck_Click);
			// 
			// xFindBox
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.Controls.Add(this.panel1);
			this.MaximumSize = new System.Drawing.Size(1000, 27);
			this.MinimumSize = new System.Drawing.Size(200, 27);
			this.Name = "xFindBox";
			this.Size = new System.Drawing.Size(418, 27);
			this.panel1.ResumeLayout(false);
			this.panel1.PerformLayout();
			this.ResumeLayout(false);
		}

		#endregion

		private System.Windows.Forms.Panel panel1;
		private xTextBox xTextBox_value;
		private xButton xButton_frw;
		private xButton xButton_bck;
	}
}
