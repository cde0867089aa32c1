/*
 * Renders DrawText and DrawButton into bitmaps and checks where and how they draw. Paint captures
 * a control, and Ink reduces the capture to the bounding box of dark pixels. The DrawText tests
 * compare that box against TextAlign, Angle, TabStopValue, DrawPoint and MyRect. Other tests check
 * that the designer converter unfolds MyRect into its fields, and that DrawButton builds its
 * multi-line Text and shows a pressed look. Parallel runs are turned off for the whole assembly,
 * so the controls are never painted on two threads at once.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DrawControls;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace CSharp.Tests
{
    public class DrawControlsTests
    {
        static Bitmap Paint(Control c)
        {
            // The bitmap takes the control's size, so the capture covers the whole client area.
            Bitmap bmp = new Bitmap(c.Width, c.Height);
            c.DrawToBitmap(bmp, new Rectangle(0, 0, c.Width, c.Height));
            return bmp;
        }

        static bool SamePixels(Bitmap a, Bitmap b)
        {
            // Both bitmaps are assumed to be the same size; the loops follow the first one.
            for (int y = 0; y < a.Height; y++)
                for (int x = 0; x < a.Width; x++)
                    if (a.GetPixel(x, y) != b.GetPixel(x, y)) return false;
            return true;
        }

        // The bounding box of the dark pixels: the text drawn in black on white.
        static Rectangle Ink(Control c)
        {
            Bitmap bmp = Paint(c);
            // The starting values make the first dark pixel set all four edges.
            int left = int.MaxValue, top = int.MaxValue, right = -1, bottom = -1;
            for (int y = 0; y < bmp.Height; y++)
                for (int x = 0; x < bmp.Width; x++)
                    if (bmp.GetPixel(x, y).GetBrightness() < 0.5f)
                    {
                        left = Math.Min(left, x); top = Math.Min(top, y);
                        right = Math.Max(right, x); bottom = Math.Max(bottom, y);
                    }
            // If no pixel is dark, right stays at -1 and the result is Rectangle.Empty. Otherwise
            // one is added because FromLTRB treats right and bottom as exclusive.
            return right < 0 ? Rectangle.Empty : Rectangle.FromLTRB(left, top, right + 1, bottom + 1);
        }

        static DrawText NewText(string text)
        {
            DrawText t = new DrawText();
            t.Size = new Size(200, 100);
            // Black on white keeps the brightness cutoff of 0.5 in Ink apart from the text.
            t.BackColor = Color.White;
            t.ForeColor = Color.Black;
            t.Text = text;
            t.TextAlign = ContentAlignment.TopLeft;
            return t;
        }

        /// <summary>
        /// Exposes the protected mouse handlers so that a test can press and release without a real
        /// mouse; every event lands at (5, 5) with one click.
        /// </summary>
        class PressButton : DrawButton
        {
            public void Down(MouseButtons b) { OnMouseDown(new MouseEventArgs(b, 1, 5, 5, 0)); }
            public void Up(MouseButtons b) { OnMouseUp(new MouseEventArgs(b, 1, 5, 5, 0)); }
        }

        [Fact]
        public void DrawTextPlacesTheTextByTextAlign()
        {
            DrawText t = NewText("ABC");
            Rectangle topLeft = Ink(t);
            Assert.True(topLeft.Left < 10 && topLeft.Top < 20);
            t.TextAlign = ContentAlignment.MiddleRight;
            Rectangle middleRight = Ink(t);
            // On the 200 by 100 control, MiddleRight pushes the ink past x 190 and centers it
            // between y 40 and 60.
            Assert.True(middleRight.Right > 190 && middleRight.Left > 100);
            Assert.InRange(middleRight.Top + middleRight.Height / 2, 40, 60);
            t.TextAlign = ContentAlignment.BottomCenter;
            Rectangle bottomCenter = Ink(t);
            Assert.True(bottomCenter.Bottom > 90);
            Assert.InRange(bottomCenter.Left + bottomCenter.Width / 2, 90, 110);
        }

        [Fact]
        public void DrawTextTurnsTheTextByAngleAboutTheTopLeftCorner()
        {
            DrawText t = NewText("ABCDEF");
            Rectangle flat = Ink(t);
            Assert.True(flat.Width > flat.Height);
            t.Angle = 90;
            // Turned 90 degrees about the top-left corner, the text leaves the control entirely,
            // so no ink remains.
            Assert.Equal(Rectangle.Empty, Ink(t));
            // In the turned frame, y -50 lands at screen x 50, and the glyphs extend toward
            // smaller x, so the ink's left edge falls between 30 and 50.
            t.DrawPoint = new Point(0, -50);
            Rectangle turned = Ink(t);
            Assert.True(turned.Height > turned.Width);
            Assert.InRange(turned.Left, 30, 50);
        }

        [Fact]
        public void DrawTextSetsTheTabStopsByTabStopValue()
        {
            DrawText t = NewText("A\tB");
            t.TabStopValue = 40;
            // With a stop every 40 pixels, B starts at x 40, so its right edge lies between 41 and
            // 60; a stop of 120 moves it to between 121 and 140.
            Assert.InRange(Ink(t).Right, 41, 60);
            t.TabStopValue = 120;
            Assert.InRange(Ink(t).Right, 121, 140);
        }

        [Fact]
        public void DrawTextStartsAtDrawPointAndTakesOnlyTheFieldsOfMyRectThatAreSet()
        {
            DrawText t = NewText("ABC");
            t.DrawPoint = new Point(30, 40);
            Rectangle moved = Ink(t);
            Assert.InRange(moved.Left, 30, 35);
            Assert.InRange(moved.Top, 40, 50);
            // Only Y is nonzero here, so the top moves to 60 while the left edge from DrawPoint
            // stays.
            t.MyRect = new Rectangle(0, 60, 0, 0);
            Rectangle down = Ink(t);
            Assert.Equal(moved.Left, down.Left);
            Assert.InRange(down.Top, 60, 70);
            // This MyRect replaces the one before, so Y is 0 again. Its width of 100, starting
            // from DrawPoint.X 30, right-aligns the ink near x 130, and the top returns to the
            // DrawPoint value.
            t.MyRect = new Rectangle(0, 0, 100, 0);
            t.TextAlign = ContentAlignment.TopRight;
            Rectangle narrowed = Ink(t);
            Assert.InRange(narrowed.Right, 110, 130);
            Assert.Equal(moved.Top, narrowed.Top);
        }

        [Fact]
        public void MyRectUnfoldsIntoItsFieldsForADesigner()
        {
            PropertyDescriptor myRect = TypeDescriptor.GetProperties(typeof(DrawText))["MyRect"];
            Assert.IsType<MyRectConverter>(myRect.Converter);
            Assert.True(myRect.Converter.GetPropertiesSupported(null));
            // The values are read from a boxed Rectangle, and each named field returns its own
            // number.
            PropertyDescriptorCollection fields = myRect.Converter.GetProperties(null, new Rectangle(1, 2, 3, 4), null);
            Assert.Equal(1, fields["X"].GetValue(new Rectangle(1, 2, 3, 4)));
            Assert.Equal(2, fields["Y"].GetValue(new Rectangle(1, 2, 3, 4)));
            Assert.Equal(3, fields["Width"].GetValue(new Rectangle(1, 2, 3, 4)));
            Assert.Equal(4, fields["Height"].GetValue(new Rectangle(1, 2, 3, 4)));
        }

        [Fact]
        public void DrawButtonJoinsMutilLineTextOnlyWithMultiLineOn()
        {
            DrawButton b = new DrawButton();
            b.Text = "x";
            b.MutilLineText = new string[] { "A", "B" };
            Assert.Equal("x", b.Text);
            b.MultiLine = true;
            // Every line gets a trailing "\r\n", the last one included.
            Assert.Equal("A\r\nB\r\n", b.Text);
            b.MutilLineText = new string[] { "C" };
            Assert.Equal("C\r\n", b.Text);
            b.MultiLine = false;
            // Switching MultiLine off leaves the joined text in place and does not restore "x".
            Assert.Equal("C\r\n", b.Text);
        }

        [Fact]
        public void DrawButtonLooksPushedOnlyWhileTheLeftButtonIsDown()
        {
            PressButton b = new PressButton();
            Bitmap normal = Paint(b);
            // A right-button press is ignored, so the button paints exactly as before.
            b.Down(MouseButtons.Right);
            Assert.True(SamePixels(normal, Paint(b)));
            b.Down(MouseButtons.Left);
            Assert.False(SamePixels(normal, Paint(b)));
            // Releasing the left button returns every pixel to the unpressed look.
            b.Up(MouseButtons.Left);
            Assert.True(SamePixels(normal, Paint(b)));
        }
    }
}
