/*
 * Builds one demo window by hand. It creates a turned DrawText, a two-line DrawButton, a
 * PropertyGrid bound to that DrawText, and a DataGrid over a BuyList filled with two rows. Each
 * control gets its place and size before the form exists. The four are then added together, and
 * Application.Run blocks until the window closes.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using DataNavi_UI;
using DrawControls;

namespace Example
{
    /// <summary>
    /// Shows the two C# libraries: a turned DrawText, a multi-line DrawButton, a PropertyGrid on
    /// the DrawText in which MyRect unfolds, and a DataGrid over a BuyList.
    /// </summary>
    static class Program
    {
        /// <summary>
        /// Windows Forms and the PropertyGrid expect a single-threaded apartment on the UI thread.
        /// </summary>
        [STAThread]
        static void Main()
        {
            DrawText text = new DrawText();
            text.Location = new Point(10, 10);
            text.Size = new Size(200, 100);
            text.Font = new Font(FontFamily.GenericSansSerif, 14);
            text.Text = "DrawText";
            text.TextAlign = ContentAlignment.TopLeft;
            // DrawPoint moves the text 20 pixels right; Angle then turns it 20 degrees.
            text.DrawPoint = new Point(20, 0);
            text.Angle = 20;

            DrawButton button = new DrawButton();
            button.Location = new Point(10, 120);
            button.Size = new Size(100, 40);
            // MultiLine is switched on first so that the next line's strings are joined into Text
            // as "Multi\r\nLine\r\n".
            button.MultiLine = true;
            button.MutilLineText = new string[] { "Multi", "Line" };

            PropertyGrid properties = new PropertyGrid();
            properties.Location = new Point(220, 10);
            properties.Size = new Size(260, 300);
            properties.SelectedObject = text;

            BuyList list = new BuyList();
            list.購入.Add購入Row("A001", "りんご", 120, 10, "青果市場", new DateTime(2004, 4, 1));
            list.購入.Add購入Row("A002", "みかん", 80, 20, "山田商店", new DateTime(2004, 4, 2));
            DataGrid grid = new DataGrid();
            grid.Location = new Point(10, 320);
            grid.Size = new Size(470, 120);
            // The second argument selects the 購入 table inside the BuyList as the grid's data
            // member.
            grid.SetDataBinding(list, "購入");

            Form form = new Form();
            form.Text = "DrawControls and BuyList";
            // 490 by 450 leaves 10 pixels past the grid's right edge at 480 and its bottom at 440.
            form.ClientSize = new Size(490, 450);
            form.Controls.AddRange(new Control[] { text, button, properties, grid });
            Application.Run(form);
        }
    }
}
