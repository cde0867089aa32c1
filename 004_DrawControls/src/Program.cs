/*
 * Two owner-drawn Windows Forms controls paint their own text in OnPaint, each mapping the nine
 * ContentAlignment values onto a StringFormat's horizontal and vertical alignment. DrawText paints
 * text on a transparent background that can be rotated, offset, given a tab stop and placed by a
 * rectangle edited in the designer through MyRectConverter. DrawButton paints a button frame that
 * looks pushed while the left mouse button is held, and can build its Text from an array of lines.
 * The property setters call Invalidate so that a change is repainted at once.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

namespace DrawControls
{
	/// <summary>
	/// Summary description for DrawText.
	/// </summary>
	public class DrawText : System.Windows.Forms.Control
	{
		private StringFormat mSF;
		private ContentAlignment mTextAlign;
		private bool mMultiLine;
		private string[] mMutilLineText;
		private float mAngle;
		private float mTabStopValue;
		private Rectangle mMyRect;
		private Point mDrawPoint;

		/// <summary>
		/// SupportsTransparentBackColor has to be enabled before BackColor is set to Transparent,
		/// or that assignment is rejected. MyRect starts empty, so OnPaint falls back to the
		/// control's own size.
		/// </summary>
		public DrawText() : base()
		{
			mSF = new StringFormat();
			SetStyle(ControlStyles.SupportsTransparentBackColor, true);
			BackColor = Color.Transparent;
			this.Size = new Size(75, 23);
			Text = this.ToString();
			TextAlign = ContentAlignment.MiddleCenter;
			ResizeRedraw = true;
			MyRect = new Rectangle();
			mAngle = 0;
			mDrawPoint = new Point(0, 0);
		}

		[CategoryAttribute("LorbeTro")]
		public Point DrawPoint
		{
			get
			{
				return mDrawPoint;
			}
			set
			{
				mDrawPoint = value;
				Invalidate();
			}
		}

		[CategoryAttribute("LorbeTro")]
		public float TabStopValue
		{
			get
			{
				return mTabStopValue;
			}
			set
			{
				mTabStopValue = value;
				Invalidate();
			}
		}

		[TypeConverter(typeof(MyRectConverter)), CategoryAttribute("LorbeTro")]
		public Rectangle MyRect
		{
			get
			{
				return mMyRect;
			}
			set
			{
				mMyRect = value;
				Invalidate();
			}
		}

		[CategoryAttribute("LorbeTro")]
		public float Angle
		{
			get
			{
				return mAngle;
			}
			set
			{
				mAngle = value;
				Invalidate();
			}
		}

		[CategoryAttribute("LorbeTro")]
		public ContentAlignment TextAlign
		{
			get
			{
				return mTextAlign;
			}
			set
			{
				mTextAlign = value;
				Invalidate();
			}
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			base.OnPaint(e);
			SolidBrush br;
			br = new SolidBrush(ForeColor);
			// The layout box starts at DrawPoint with the control's full size, and MyRect may
			// replace parts of it below.
			RectangleF R = new RectangleF(mDrawPoint.X, mDrawPoint.Y, Width, Height);
			StringFormat f = new StringFormat();
			// A zero or negative value leaves the default tab stops in place.
			if (TabStopValue > 0)
			{
				f.SetTabStops(0, new float[] { TabStopValue });
			}
			// The rotation is in degrees about the control's top-left corner, not about the text,
			// so a large angle can turn the text out of the visible area.
			e.Graphics.RotateTransform(mAngle);
			// The first switch takes the horizontal alignment from the Left/Center/Right part of
			// TextAlign, and the second takes the vertical alignment from the Top/Middle/Bottom
			// part, so BottomRight gives Far and Far.
			switch (TextAlign)
			{
				case ContentAlignment.BottomLeft:
				case ContentAlignment.TopLeft:
				case ContentAlignment.MiddleLeft:
					f.Alignment = StringAlignment.Near;
					break;
				case ContentAlignment.BottomCenter:
				case ContentAlignment.TopCenter:
				case ContentAlignment.MiddleCenter:
					f.Alignment = StringAlignment.Center;
					break;
				case ContentAlignment.BottomRight:
				case ContentAlignment.TopRight:
				case ContentAlignment.MiddleRight:
					f.Alignment = StringAlignment.Far;
					break;
			}
			switch (TextAlign)
			{
				case ContentAlignment.TopCenter:
				case ContentAlignment.TopLeft:
				case ContentAlignment.TopRight:
					f.LineAlignment = StringAlignment.Near;
					break;
				case ContentAlignment.MiddleCenter:
				case ContentAlignment.MiddleLeft:
				case ContentAlignment.MiddleRight:
					f.LineAlignment = StringAlignment.Center;
					break;
				case ContentAlignment.BottomCenter:
				case ContentAlignment.BottomLeft:
				case ContentAlignment.BottomRight:
					f.LineAlignment = StringAlignment.Far;
					break;
			}
			// Each part of MyRect overrides R on its own terms: a size only when it is positive,
			// and a position only when it is non-zero. With DrawPoint (5,5), a 75x23 control and
			// MyRect (0,0,100,0), R becomes (5,5,100,23). A position of exactly 0 therefore can't
			// be forced through MyRect.
			if (!MyRect.IsEmpty)
			{
				if (MyRect.Height > 0) R.Height = MyRect.Height;
				if (MyRect.Width > 0) R.Width = MyRect.Width;
				if (MyRect.X != 0) R.X = MyRect.X;
				if (MyRect.Y != 0) R.Y = MyRect.Y;
			}
			// The text is kept on one line, and anything past the box is cut off.
			f.FormatFlags = StringFormatFlags.NoWrap;
			e.Graphics.DrawString(Text, Font, br, R, f);
			br.Dispose();
			f.Dispose();
		}
	}

	/// <summary>
	/// Lets the property grid expand MyRect by returning the properties declared on the Rectangle
	/// type, ignoring the context, value and attribute filter passed in.
	/// </summary>
	public class MyRectConverter : RectangleConverter
	{
		public override PropertyDescriptorCollection GetProperties(ITypeDescriptorContext context, object value, Attribute[] attributes)
		{
			return TypeDescriptor.GetProperties(typeof(Rectangle));
		}

		/// <summary>
		/// This must return true, or the grid won't call GetProperties and shows MyRect only as
		/// text.
		/// </summary>
		public override bool GetPropertiesSupported(ITypeDescriptorContext context)
		{
			return true;
		}
	}

	/// <summary>
	/// Summary description for DrawButton.
	/// </summary>
	public class DrawButton : System.Windows.Forms.Control
	{
		public DrawButton()
		{
			this.Size = new Size(75, 23);
			Text = this.ToString();
			TextAlign = ContentAlignment.MiddleCenter;
			ResizeRedraw = true;
			mMyButtonState = ButtonState.Normal;
		}

		[CategoryAttribute("LorbeTro")]
		public ButtonState MyButtonState
		{
			get
			{
				return mMyButtonState;
			}
			set
			{
				mMyButtonState = value;
				Invalidate();
			}
		}

		[CategoryAttribute("LorbeTro")]
		public string[] MutilLineText
		{
			get
			{
				return mMutilLineText;
			}
			// Stores the lines and, only while MultiLine is on, joins them into Text with "\r\n"
			// after each line, including the last one, so ["A","B"] gives "A\r\nB\r\n". Setting
			// Text raises OnTextChanged, which repaints the control.
			set
			{
				mMutilLineText = value;
				string s = null;
				if (!mMultiLine)
				{
					return;
				}
				foreach (string line in mMutilLineText)
				{
					s = s + line + "\r\n";
				}
				Text = s;
			}
		}

		[CategoryAttribute("LorbeTro")]
		public bool MultiLine
		{
			get
			{
				return mMultiLine;
			}
			set
			{
				mMultiLine = value;
				// Switching MultiLine on rebuilds Text from the stored lines through the
				// MutilLineText setter. Switching it off leaves Text as it is.
				if (mMultiLine && mMutilLineText != null)
				{
					MutilLineText = mMutilLineText;
				}
				Invalidate();
			}
		}

		[CategoryAttribute("LorbeTro")]
		public ContentAlignment TextAlign
		{
			get
			{
				return mTextAlign;
			}
			set
			{
				mTextAlign = value;
				Invalidate();
			}
		}

		/// <summary>
		/// Set while the left mouse button is down on the control, and while set it overrides
		/// MyButtonState so that the frame is drawn pushed.
		/// </summary>
		private bool mChecked;
		private bool mMultiLine;
		private ContentAlignment mTextAlign;
		private string[] mMutilLineText;
		private ButtonState mMyButtonState;

		protected override void OnPaint(PaintEventArgs e)
		{
			base.OnPaint(e);
			// Starting at 1 with size Width-1 ends at the client area's right and bottom edge, so
			// the frame is drawn whole, one pixel in from the top and left.
			Rectangle r = new Rectangle(1, 1, this.Width - 1, this.Height - 1);
			SolidBrush br = new SolidBrush(ForeColor);
			RectangleF R = new RectangleF(0, 0, Width, Height);
			StringFormat f = new StringFormat();

			if (mChecked)
			{
				ControlPaint.DrawButton(e.Graphics, r, ButtonState.Pushed);
			}
			else
			{
				ControlPaint.DrawButton(e.Graphics, r, this.MyButtonState);
			}
			switch (TextAlign)
			{
				case ContentAlignment.BottomLeft:
				case ContentAlignment.TopLeft:
				case ContentAlignment.MiddleLeft:
					f.Alignment = StringAlignment.Near;
					break;
				case ContentAlignment.BottomCenter:
				case ContentAlignment.TopCenter:
				case ContentAlignment.MiddleCenter:
					f.Alignment = StringAlignment.Center;
					break;
				case ContentAlignment.BottomRight:
				case ContentAlignment.TopRight:
				case ContentAlignment.MiddleRight:
					f.Alignment = StringAlignment.Far;
					break;
			}
			switch (TextAlign)
			{
				case ContentAlignment.TopCenter:
				case ContentAlignment.TopLeft:
				case ContentAlignment.TopRight:
					f.LineAlignment = StringAlignment.Near;
					break;
				case ContentAlignment.MiddleCenter:
				case ContentAlignment.MiddleLeft:
				case ContentAlignment.MiddleRight:
					f.LineAlignment = StringAlignment.Center;
					break;
				case ContentAlignment.BottomCenter:
				case ContentAlignment.BottomLeft:
				case ContentAlignment.BottomRight:
					f.LineAlignment = StringAlignment.Far;
					break;
			}
			// Multi-line text moves down 2 pixels inside the frame and may wrap. Single-line text
			// gets NoWrap so that it stays on one line.
			if (MultiLine)
			{
				R.Y = R.Y + 2;
				R.Height = R.Height - 2;
				e.Graphics.DrawString(Text, Font, br, R, f);
			}
			else
			{
				f.FormatFlags = StringFormatFlags.NoWrap;
				e.Graphics.DrawString(Text, Font, br, R, f);
			}
			br.Dispose();
			f.Dispose();
		}

		protected override void OnMouseDown(MouseEventArgs e)
		{
			base.OnMouseDown(e);
			// Only the left button presses the frame, and OnMouseUp clears the flag for the same
			// button, so the pushed look lasts exactly as long as the button is held.
			if (e.Button == MouseButtons.Left)
			{
				mChecked = true;
				Invalidate();
			}
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
			base.OnMouseUp(e);
			if (e.Button == MouseButtons.Left)
			{
				mChecked = false;
				Invalidate();
			}
		}

		/// <summary>
		/// Repaints whenever Text changes, including when the MutilLineText setter rebuilds it.
		/// </summary>
		protected override void OnTextChanged(EventArgs e)
		{
			base.OnTextChanged(e);
			Invalidate();
		}
	}
}
