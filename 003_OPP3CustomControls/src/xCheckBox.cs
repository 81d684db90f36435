using System.Drawing;
using System.Windows.Forms;
using System.Drawing.Drawing2D;

namespace OPP3CustomControls
{
	/// <summary>
	/// Fully owner-painted. The 12 px box is centred vertically and the text starts at x = 16.
	/// </summary>
	public class xCheckBox : CheckBox
	{
		protected override void OnPaint(PaintEventArgs pevent)
		{
			Graphics g = pevent.Graphics;
			g.SmoothingMode = SmoothingMode.AntiAlias;

			// The whole surface is repainted with SystemColors.Control; BackColor is not used.
			g.Clear(SystemColors.Control);

			// Height / 2 - 6 centres the box, e.g. Height 17 gives top 2. insr is the white fill
			// inset by 2; insr2 is the 6 px area that holds the tick.
			Rectangle r = new Rectangle(0, Height / 2 - 6, 12, 12);
			Rectangle insr = new Rectangle(2, Height / 2 - 4, 8, 8);
			Rectangle insr2 = new Rectangle(3, Height / 2 - 3, 6, 6);

			RectangleF rf = new RectangleF(16, 0, Width - 1, Height - 1);

			StringFormat format = new StringFormat();
			format.Alignment = StringAlignment.Near;
			format.LineAlignment = StringAlignment.Center;

			if (Enabled == false)
			{
				Pen drawPen = new Pen(Color.FromArgb(128, 128, 128));
				g.DrawRectangle(drawPen, r);

				SolidBrush foreGround = new SolidBrush(Color.FromArgb(128, 128, 128));
				g.DrawString(Text, Font, foreGround, rf, format);

				if (Checked)
				{
					// The tick runs from mid-left to bottom-centre to top-right. For insr2 at (3,
					// y), the points are (3, y+3), (6, y+6) and (9, y).
					Point A = new Point(insr2.Location.X, insr2.Location.Y + insr2.Height / 2);
					Point B = new Point(insr2.Location.X + insr2.Width / 2, insr2.Bottom);
					Point C = new Point(insr2.Right, insr2.Top);

					g.DrawLine(new Pen(Color.FromArgb(128, 128, 128), 2f), A, B);
					g.DrawLine(new Pen(Color.FromArgb(128, 128, 128), 2f), B, C);

				}
			}
			else
			{
				Pen drawPen = new Pen(Color.FromArgb(96, 96, 96));
				g.DrawRectangle(drawPen, r);

				SolidBrush foreGround = new SolidBrush(Color.FromArgb(23, 74, 121));
				g.DrawString(Text, Font, foreGround, rf, format);

				g.FillRectangle(new SolidBrush(Color.White), insr);

				if (Checked)
				{
					Point A = new Point(insr2.Location.X, insr2.Location.Y + insr2.Height / 2);
					Point B = new Point(insr2.Location.X + insr2.Width / 2, insr2.Bottom);
					Point C = new Point(insr2.Right, insr2.Top);

					g.DrawLine(new Pen(Color.Green, 2f), A, B);
					g.DrawLine(new Pen(Color.Green, 2f), B, C);
				}

				if (Focused)
				{
					g.SmoothingMode = SmoothingMode.None;
					// The focus outline surrounds the whole control, the text included.
					Rectangle focus = new Rectangle(0, 0, Width - 1, Height - 1);
					Pen foc = new Pen(Brushes.Black);
					foc.DashStyle = DashStyle.Dash;
					g.DrawRectangle(foc, focus);
				}
			}
		}
	}
}
