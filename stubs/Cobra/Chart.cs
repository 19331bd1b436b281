// Stand-in for the vendor's chart libraries (Lorlalia.Chart, Clicxoft.Chart): a pie of the slices it is given.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Lorlalia.Chart
{
    /// <summary>
    /// Draws one slice per value in its colour, with a legend of the texts and shares.
    /// </summary>
    public class PieChart : Control
    {
        private readonly List<Tuple<string, decimal, System.Drawing.Color>> mSlices = new List<Tuple<string, decimal, System.Drawing.Color>>();

        public PieChart()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
            BackColor = System.Drawing.Color.White;
        }

        public void Clear()
        {
            mSlices.Clear();
            Invalidate();
        }

        public void Add(string pText, decimal pValue, System.Drawing.Color pColor)
        {
            if (pValue > 0) mSlices.Add(Tuple.Create(pText, pValue, pColor));
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            decimal total = 0;
            foreach (var slice in mSlices) total += slice.Item2;
            if (total == 0) return;
            Graphics g = e.Graphics;
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
            int diameter = Math.Max(10, Math.Min(ClientSize.Width / 2, ClientSize.Height) - 20);
            Rectangle pie = new Rectangle(10, (ClientSize.Height - diameter) / 2, diameter, diameter);
            float start = -90f;
            int legendY = 10;
            foreach (var slice in mSlices)
            {
                float sweep = (float)(slice.Item2 / total * 360m);
                using (Brush brush = new SolidBrush(slice.Item3))
                {
                    g.FillPie(brush, pie, start, sweep);
                    g.FillRectangle(brush, pie.Right + 20, legendY + 2, 10, 10);
                }
                g.DrawPie(Pens.White, pie, start, sweep);
                g.DrawString(slice.Item1 + " (" + (slice.Item2 / total).ToString("P1") + ")", Font, Brushes.Black, pie.Right + 35, legendY);
                start += sweep;
                legendY += Font.Height + 4;
            }
        }
    }
}

namespace Clicxoft.Chart
{
    public class PieChart : Lorlalia.Chart.PieChart
    {
    }
}
