using System;
using System.Data;
using Brilavel.LR5000.Comm.ClassLR5000Info;

namespace LR5092
{
    /// <summary>
    /// 机器测定管理的采集器一览: the collectors on the PC and, when asked for, those with a settings file
    /// only. One row a collector; the screens bind DtdgvMessage to their grid.
    /// </summary>
    public class LR5092EquipmentShow
    {
        public static DataTable DtdgvMessage = CreateTable();

        private static DataTable CreateTable()
        {
            DataTable table = new DataTable("LR5092");
            table.Columns.Add("Check", typeof(bool));
            table.Columns.Add("ModelKind", typeof(string));
            table.Columns.Add("Serial", typeof(string));
            table.Columns.Add("ModelNum", typeof(int));
            table.Columns.Add("ModuleComment", typeof(string));
            table.Columns.Add("Connect", typeof(bool));
            table.Columns.Add("PCLR5092", typeof(bool));
            return table;
        }

        /// <summary>
        /// A collector that connected: its row is marked connected and on the PC, or added (checked when it
        /// is the first row).
        /// </summary>
        public LR5092EquipmentShowStatus DtdgvMessageAdd(InfoLR5000Base info, string moduleComment)
        {
            try
            {
                string serial = info.SerialNumber.ToString();
                DataRow row = null;
                foreach (DataRow each in DtdgvMessage.Rows)
                {
                    if (each["Serial"].ToString().Equals(serial))
                    {
                        row = each;
                        break;
                    }
                }
                if (row == null)
                {
                    row = DtdgvMessage.NewRow();
                    row["Check"] = DtdgvMessage.Rows.Count == 0;
                    row["Serial"] = serial;
                    row["ModelNum"] = info.ModuleKind;
                    DtdgvMessage.Rows.Add(row);
                }
                row["ModelKind"] = PublicClass.ConvertOption(info.ModuleKind) + Environment.NewLine + "(" + serial + ")";
                row["ModuleComment"] = moduleComment ?? "";
                row["Connect"] = true;
                row["PCLR5092"] = true;
                return LR5092EquipmentShowStatus.LR5092_Add_OK;
            }
            catch (Exception)
            {
                return LR5092EquipmentShowStatus.LR5092_Add_Error;
            }
        }
    }
}
