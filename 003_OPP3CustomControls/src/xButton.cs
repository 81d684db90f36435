using System.Drawing;
using System.Windows.Forms;
using System.Drawing.Drawing2D;

namespace OPP3CustomControls
{
	/// <summary>
	/// FlatStyle Flat and Standard are painted here. System and Popup fall back to the base
	/// painting.
	/// </summary>
	public class xButton : Button
	{
		protected override void OnPaint(PaintEventArgs pevent)
		{
			if (this.FlatStyle == FlatStyle.System || this.FlatStyle == FlatStyle.Popup)
			{
				base.OnPaint(pevent);
				return;
			}
			else
			{
				if (!this.Enabled)
				{
					Graphics g = pevent.Graphics;
					g.SmoothingMode = SmoothingMode.AntiAlias;

					// The outer rectangle is one pixel short so DrawRectangle's right and bottom
					// edges stay inside the client area. The inner one is a one-pixel white inset
					// highlight.
					Rectangle rOuter = new Rectangle(0, 0, Width - 1, Height - 1);
					Rectangle rInner = new Rectangle(1, 1, Width - 3, Height - 3);

					Pen drawPen = new Pen(Color.FromArgb(128, 128, 128));
					Pen whitePen = new Pen(Color.FromArgb(255, 255, 255));

					// Disabled look: a gray border and gray text over a gradient that starts at
					// the system control colour.
					LinearGradientBrush gradientBrush = new LinearGradientBrush(rOuter, SystemColors.Control, Color.FromArgb(255, 219, 219, 219), LinearGradientMode.Vertical);
					g.FillRectangle(gradientBrush, rOuter);
					g.DrawRectangle(drawPen, rOuter);
					g.DrawRectangle(whitePen, rInner);

					SolidBrush foreGround = new SolidBrush(Color.FromArgb(128, 128, 128));
					RectangleF r = new RectangleF(0, 0, Width - 1, Height - 1);
					StringFormat format = new StringFormat();
					format.Alignment = StringAlignment.Center;
					format.LineAlignment = StringAlignment.Center;
					g.DrawString(Text, Font, foreGround, r, format);
				}
				else
				{
					// The pressed look has a black border and a gradient that is darker at the
					// top, the reverse of the normal face.
					if (!mousedown)
					{
						Graphics g = pevent.Graphics;
						g.SmoothingMode = SmoothingMode.AntiAlias;

						Rectangle rOuter = new Rectangle(0, 0, Width - 1, Height - 1);
						Rectangle rInner = new Rectangle(1, 1, Width - 3, Height - 3);

						Pen drawPen = new Pen(Color.FromArgb(183, 183, 183));
						Pen whitePen = new Pen(Color.FromArgb(255, 255, 255));

						LinearGradientBrush gradientBrush = new LinearGradientBrush(rOuter, Color.FromArgb(255, 247, 247, 247), Color.FromArgb(255, 219, 219, 219), LinearGradientMode.Vertical);
						g.FillRectangle(gradientBrush, rOuter);
						g.DrawRectangle(drawPen, rOuter);
						g.DrawRectangle(whitePen, rInner);

						SolidBrush foreGround = new SolidBrush(Color.FromArgb(0, 0, 0));
						RectangleF r = new RectangleF(0, 0, Width - 1, Height - 1);
						StringFormat format = new StringFormat();
						format.Alignment = StringAlignment.Center;
						format.LineAlignment = StringAlignment.Center;
						g.DrawString(Text, Font, foreGround, r, format);
					}
					else
					{
						Graphics g = pevent.Graphics;
						g.SmoothingMode = SmoothingMode.AntiAlias;

						Rectangle rOuter = new Rectangle(0, 0, Width - 1, Height - 1);
						Rectangle rInner = new Rectangle(1, 1, Width - 3, Height - 3);

						Pen drawPen = new Pen(Color.FromArgb(0, 0, 0));
						Pen whitePen = new Pen(Color.FromArgb(255, 255, 255));

						LinearGradientBrush gradientBrush = new LinearGradientBrush(rOuter, Color.FromArgb(255, 204, 204, 204), Color.FromArgb(255, 243, 243, 243), LinearGradientMode.Vertical);
						g.FillRectangle(gradientBrush, rOuter);
						g.DrawRectangle(drawPen, rOuter);
						g.DrawRectangle(whitePen, rInner);

						SolidBrush foreGround = new SolidBrush(Color.FromArgb(0, 0, 0));
						RectangleF r = new RectangleF(0, 0, Width - 1, Height - 1);
						StringFormat format = new StringFormat();
						format.Alignment = StringAlignment.Center;
						format.LineAlignment = StringAlignment.Center;
						g.DrawString(Text, Font, foreGround, r, format);
					}

					// Drawn over whichever face came before. The flag is cleared here, so the
					// hover border lasts for one paint after the pointer enters.
					if (mouseenter)
					{
						Graphics g = pevent.Graphics;
						g.SmoothingMode = SmoothingMode.AntiAlias;

						Rectangle rOuter = new Rectangle(0, 0, Width - 1, Height - 1);
						Rectangle rInner = new Rectangle(1, 1, Width - 3, Height - 3);

						Pen drawPen = new Pen(Color.FromArgb(0, 0, 0));
						Pen whitePen = new Pen(Color.FromArgb(255, 255, 255));

						LinearGradientBrush gradientBrush = new LinearGradientBrush(rOuter, Color.FromArgb(255, 247, 247, 247), Color.FromArgb(255, 219, 219, 219), LinearGradientMode.Vertical);
						g.FillRectangle(gradientBrush, rOuter);
						g.DrawRectangle(drawPen, rOuter);
						g.DrawRectangle(whitePen, rInner);

						SolidBrush foreGround = new SolidBrush(Color.FromArgb(0, 0, 0));
						RectangleF r = new RectangleF(0, 0, Width - 1, Height - 1);
						StringFormat format = new StringFormat();
						format.Alignment = StringAlignment.Center;
						format.LineAlignment = StringAlignment.Center;
						g.DrawString(Text, Font, foreGround, r, format);

						mouseenter = false;
					}

					// The focus cue is drawn last so it sits on top of every face.
					if (Focused)
					{
						Graphics g = pevent.Graphics;
						g.SmoothingMode = SmoothingMode.None;
						// Inset 3 px on each side plus 1 for the pen edge, e.g. a 26x26 button
						// gets a dashed box from 3 to 22.
						Rectangle focus = new Rectangle(3, 3, Width - 7, Height - 7);
						Pen foc = new Pen(Brushes.Black);
						foc.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash;
						g.DrawRectangle(foc, focus);
					}
				}
			}
		}

		/// <summary>
		/// Set on press and cleared on release; OnPaint reads it to choose the pressed face.
		/// </summary>
		bool mousedown = false;
		protected override void OnMouseDown(MouseEventArgs mevent)
		{
			mousedown = true;
			base.OnMouseDown(mevent);
		}

		protected override void OnMouseUp(MouseEventArgs mevent)
		{
			mousedown = false;
			base.OnMouseUp(mevent);
		}

		bool mouseenter = false;
		protected override void OnMouseEnter(System.EventArgs e)
		{
			mouseenter = true;
			base.OnMouseEnter(e);
		}
	}
}
