/*
 * Button cells that draw a stock button with an icon over it, and a column whose new cells are the
 * add kind. Each Paint lets the base class draw the button first. It then loads the icon file from
 * the Image\DataCollectorSeting folder beside the executable, draws it at its own size 5 pixels in
 * from the cell's top-left corner, and disposes it, so the file is read again on every repaint.
 */
using System;
using System.Windows.Forms;
using System.Drawing;

namespace Daltedor
{
    /// <summary>
    /// dataGridView 带图按钮的实现类 --删除 (as DataGridViewButtonCellEdi, with the delete icon)
    /// </summary>
    public class DataGridViewButtonCellDel : DataGridViewButtonCell
    {
        protected override void Paint(System.Drawing.Graphics graphics, System.Drawing.Rectangle clipBounds, System.Drawing.Rectangle cellBounds, int rowIndex, DataGridViewElementStates cellState, object value, object formattedValue, string errorText
            , DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            base.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts);
            string strPath = System.Windows.Forms.Application.ExecutablePath;
            // The executable's folder is everything before the last directory separator in its
            // path.
            string strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar)) + "\\Image\\DataCollectorSeting";
            Image image = ImageFile.FromFile(strFilePaht + "\\imgDelete_x16.png");
            // Drawn after base.Paint so the icon sits on top of the button face; it is not scaled
            // to the cell.
            graphics.DrawImage(image, (cellBounds.Location.X + 5), (cellBounds.Location.Y + 5), image.Width, image.Height);
            image.Dispose();
        }
    }

    /// <summary>
    /// dataGridView 带图按钮的实现类 --追加 (as DataGridViewButtonCellEdi, with the add icon)
    /// </summary>
    public class DataGridViewButtonCellAdd : DataGridViewButtonCell
    {
        protected override void Paint(System.Drawing.Graphics graphics, System.Drawing.Rectangle clipBounds, System.Drawing.Rectangle cellBounds, int rowIndex, DataGridViewElementStates cellState, object value, object formattedValue, string errorText
            , DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            base.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts);
            string strPath = System.Windows.Forms.Application.ExecutablePath;
            string strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar)) + "\\Image\\DataCollectorSeting";
            Image image = ImageFile.FromFile(strFilePaht + "\\imgAdd_x16.png");
            graphics.DrawImage(image, (cellBounds.Location.X + 5), (cellBounds.Location.Y + 5), image.Width, image.Height);
            image.Dispose();
        }
    }

    /// <summary>
    /// A button column whose cells are add buttons (the new-row line shows the add button; the
    /// rows of a set get delete cells).
    /// </summary>
    public class DataGridViewButtonColumnAdd : DataGridViewButtonColumn
    {
        public DataGridViewButtonColumnAdd()
        {
            // A DataGridViewButtonColumn makes its cells from CellTemplate, so every cell this
            // column creates is an add cell; delete cells are put on rows separately.
            this.CellTemplate = new DataGridViewButtonCellAdd();
        }
    }
}
