/*
 * DataGridView column types that format an integer cell value for display without changing it. One
 * turns a NavStatus number into a coloured dot, and the other turns an InvoiceXmlType number into
 * a short letter code. Each column installs its own cell as CellTemplate, so the cells it creates
 * use the overridden GetFormattedValue.
 */
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace OnlineInvoice
{
    /// <summary>
    /// Státusz szám ikonként: zöld DONE (adószám ellenőrzésnél érvényes), sárga RECEIVED/PROCESSING, piros minden más
    /// </summary>
    public class NavStatusColumnColumn : DataGridViewImageColumn
    {
        public NavStatusColumnColumn()
        {
            CellTemplate = new NavStatusColumnCell();
        }
    }

    public class NavStatusColumnCell : DataGridViewImageCell
    {
        /// <summary>
        /// The dots are static, built once when the class is first used and shared by all cells, so
        /// formatting a cell draws nothing.
        /// </summary>
        private static readonly Bitmap doneImage = Dot(Color.ForestGreen);
        private static readonly Bitmap waitImage = Dot(Color.Gold);
        private static readonly Bitmap errorImage = Dot(Color.Firebrick);
        private static readonly Bitmap noImage = new Bitmap(1, 1);

        protected override object GetFormattedValue(object value, int rowIndex, ref DataGridViewCellStyle cellStyle, TypeConverter valueTypeConverter, TypeConverter formattedValueTypeConverter, DataGridViewDataErrorContexts context)
        {
            // Anything that is not a boxed int gets the blank 1x1 image, such as DBNull from a
            // NULL NavStatus, or a long.
            if (!(value is int)) return noImage;
            // 2 gives the green dot, 0 or 1 the yellow one, and 3, 4 or any other number the red
            // one.
            switch ((int)value)
            {
                case (int)NavStatus.DONE:
                    return doneImage;
                case (int)NavStatus.RECEIVED:
                case (int)NavStatus.PROCESSING:
                    return waitImage;
                default:
                    return errorImage;
            }
        }

        private static Bitmap Dot(Color pColor)
        {
            // A 12x12 bitmap holds a 10x10 anti-aliased circle inset by one pixel; the Graphics
            // and Brush are disposed, and the bitmap is returned.
            Bitmap bitmap = new Bitmap(12, 12);
            using (Graphics g = Graphics.FromImage(bitmap))
            using (Brush brush = new SolidBrush(pColor))
            {
                g.SmoothingMode = SmoothingMode.AntiAlias;
                g.FillEllipse(brush, 1, 1, 10, 10);
            }
            return bitmap;
        }
    }

    /// <summary>
    /// InvoiceXmlType röviden: Sz számla, H helyesbítő, S sztornó
    /// </summary>
    public class OperationTypeColumnColumn : DataGridViewTextBoxColumn
    {
        public OperationTypeColumnColumn()
        {
            CellTemplate = new OperationTypeColumnCell();
        }
    }

    public class OperationTypeColumnCell : DataGridViewTextBoxCell
    {
        protected override object GetFormattedValue(object value, int rowIndex, ref DataGridViewCellStyle cellStyle, TypeConverter valueTypeConverter, TypeConverter formattedValueTypeConverter, DataGridViewDataErrorContexts context)
        {
            if (!(value is int)) return string.Empty;
            // 3 shows H and 4 shows S; every other int, including 0, shows Sz, and a non-int value
            // shows nothing.
            switch ((int)value)
            {
                case (int)NavInvoiceOperationType.MODIFY:
                    return "H";
                case (int)NavInvoiceOperationType.STORNO:
                    return "S";
                default:
                    return "Sz";
            }
        }
    }
}
