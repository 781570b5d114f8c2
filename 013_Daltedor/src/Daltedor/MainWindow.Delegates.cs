/*
 * Declares delegate types nested in the MainWindow form; every one returns void, and five of the
 * seven take no arguments.
 */
using System.Data.OleDb;
using System.Net.Sockets;
using System.Windows.Forms;
using System.Drawing.Drawing2D;

namespace Daltedor
{
    public partial class MainWindow : System.Windows.Forms.Form
    {
        delegate void DgvAddRow();
        delegate void EquipmentShowRefresh();
        delegate void IWndShow();
        /// <summary>
        /// The single bool flag is passed through unchanged to whatever method this delegate wraps.
        /// </summary>
        delegate void DeleteShowOrHiddenDataCollectorSet(bool flag);
        delegate void BindDataGridViewDataSource();
        //追加存储器初始化
        delegate void AddMemoryDel(DataGridView dgv);
        delegate void dShowForm();
    }
}
