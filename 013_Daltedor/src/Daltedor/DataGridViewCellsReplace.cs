using System.ComponentModel;
using System.Windows.Forms;

namespace Daltedor
{
    /// <summary>
    /// Stands in for the setter of DataGridViewRow.Cells[column] as Windows Forms has it: the new
    /// cell takes the place of the old one. Mono's setter inserts the new cell before the old
    /// one, so every later cell of the row moves one column on; the SD card settings grids swap
    /// cells (add, delete, edit buttons, hidden tick boxes) that way. The rows the grid makes
    /// (its new row too) come from the row template; the rows the code makes are added.
    /// </summary>
    internal static class DataGridViewCellsReplace
    {
        private class ReplacingRow : DataGridViewRow
        {
            protected override DataGridViewCellCollection CreateCellsInstance()
            {
                DataGridViewCellCollection cells = base.CreateCellsInstance();
                cells.CollectionChanged += CellsChanged;
                return cells;
            }
        }

        public static void Attach(DataGridView grid)
        {
            ReplacingRow template = new ReplacingRow();
            template.Height = grid.RowTemplate.Height;
            grid.RowTemplate = template;
            grid.RowsAdded += delegate(object sender, DataGridViewRowsAddedEventArgs e)
            {
                for (int i = e.RowIndex; i < e.RowIndex + e.RowCount; i++)
                {
                    if (!(grid.Rows[i] is ReplacingRow))
                    {
                        grid.Rows[i].Cells.CollectionChanged -= CellsChanged;
                        grid.Rows[i].Cells.CollectionChanged += CellsChanged;
                    }
                }
            };
        }

        /// <summary>
        /// A cell added to a row that already had a cell for each column replaced the cell after it.
        /// </summary>
        private static void CellsChanged(object sender, CollectionChangeEventArgs e)
        {
            DataGridViewCellCollection cells = (DataGridViewCellCollection)sender;
            DataGridViewCell cell = e.Element as DataGridViewCell;
            if (e.Action == CollectionChangeAction.Add && cell != null && cell.DataGridView != null && cells.Count > cell.DataGridView.Columns.Count)
            {
                cells.RemoveAt(cells.IndexOf(cell) + 1);
            }
        }
    }
}
