/*
 * Paints a DataGridView button cell with an edit icon over the standard button, loading the
 * picture from the executable's folder each time the cell is painted.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using Daltedor.OperationRecorder;

namespace Daltedor
{
    /// <summary>
    /// dataGridView 带图按钮的实现类 --编辑
    /// </summary>
    public class DataGridViewButtonCellEdi : DataGridViewButtonCell
    {
        #region "成员变量"
        private string strPath = "";
        private string strFilePaht = "";
        private Image m_ImageOne = null;
        #endregion


        #region "实现Paint函数"


        protected override void Paint(System.Drawing.Graphics graphics, System.Drawing.Rectangle clipBounds, System.Drawing.Rectangle cellBounds, int rowIndex, DataGridViewElementStates cellState, object value, object formattedValue, string errorText
            , DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            // The base button is painted first so the icon lands on top of it.
            base.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts);
            Point ptCurrentCell = new Point();
            ptCurrentCell = this.DataGridView.PointToClient(Cursor.Position);
            strPath = System.Windows.Forms.Application.ExecutablePath;
            // Cuts the file name off the executable path to get its folder, then appends the image
            // subfolder.
            strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
            strFilePaht += "\\Image\\DataCollectorSeting";
            // Loads the icon from the Image\DataCollectorSeting folder next to the executable on
            // every paint and disposes it once drawn; a missing file makes Image.FromFile throw
            // during painting.
            m_ImageOne = ImageFile.FromFile(strFilePaht + "\\imgEdit_x16.png");
            // Draws the icon unscaled, 5 pixels right of and below the cell's top-left corner.
            graphics.DrawImage(m_ImageOne, (cellBounds.Location.X + 5), (cellBounds.Location.Y + 5), m_ImageOne.Width, m_ImageOne.Height);
            m_ImageOne.Dispose();
        }

        #endregion
    }
}
