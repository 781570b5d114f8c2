/*
 * Keeps the settings of an LR5092 collector and its LR5000-series modules in shared static fields,
 * and supplies the helpers the settings screens use around them. SET XML files in the
 * application's LR5092 folder are deserialized into LR5092SetXml and turned into
 * ClassLR5000Info.LR5092Settings by ConvertXMLToLRSetting. CheckLR5092SettingsChange then compares
 * them with the edited static LR5092Settings, taking its serial from the checked row of
 * LR5092EquipmentShow.DtdgvMessage. The two Swap methods copy settings field by field, and
 * CheckSettingsChange stops at the first compared field that differs. The remaining methods build
 * fixed value-and-label lists for combo boxes from the resource manager rm, and two paint handlers
 * draw DataGridView header cells as one block that spans a neighbouring column's width.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Windows.Forms;

using Brilavel.LR5000.Comm;
using System.Resources;
using System.Reflection;
using System.Xml.Serialization;
using System.IO;

namespace LR5092
{
    /// <summary>
    /// Every member is static, so the class acts as a shared store plus helpers: an instance
    /// carries no state of its own, and a change to these fields is seen by all code that uses
    /// them. rm is set in a static initializer through Assembly.Load, so if that assembly cannot be
    /// loaded, the first use of any static member fails with a TypeInitializationException.
    /// </summary>
    public class LR5092CollectorSet
    {
       
        #region start

        /// <summary>
        /// Holds the settings being edited for the selected collector. CheckLR5092SettingsChange
        /// compares this object, not LR5092SettingsRead, with the saved SET file. When its
        /// LR5000Settings matches the file's, that method reads SD_LR5000Settings.Count, so the
        /// list must be non-null by then.
        /// </summary>
        public static ClassLR5000Info.LR5092Settings LR5092Settings = new ClassLR5000Info.LR5092Settings();

        /// <summary>
        /// 本体設定结构
        /// </summary>
        public static ClassLR5000Info.LR5092Settings LR5092SettingsRead = new ClassLR5000Info.LR5092Settings();
       
        /// <summary>
        /// 本体备考 选中的本体备考
        /// </summary>
        public static string ModuleComment = "";

        /// <summary>
        /// 发送时钟 选中的时钟情况
        /// </summary>
        public static bool fSendClock = false;

        /// <summary>
        /// Nine per-model settings slots, one for each model code that GetModelKindList offers, in
        /// the same order. Each starts as null, so code that reads one must first check that it has
        /// been assigned.
        /// </summary>
        public static ClassLR5000Info.LR5000Settings LR5001 = null;
        public static ClassLR5000Info.LR5000Settings LR5011 = null;
        public static ClassLR5000Info.LR5000Settings LR5021 = null;
        public static ClassLR5000Info.LR5000Settings LR5031 = null;
        public static ClassLR5000Info.LR5000Settings LR5041 = null;
        public static ClassLR5000Info.LR5000Settings LR5042 = null;
        public static ClassLR5000Info.LR5000Settings LR5043 = null;
        public static ClassLR5000Info.LR5000Settings LR5051 = null;
        public static ClassLR5000Info.LR5000Settings LR5061 = null;

        #endregion

        /// <summary>
        /// 标识当前是否修改了本体备考或者是本体备考下拉表的选择
        /// </summary>
        public static bool IsChange = false;


        /// <summary>
        /// 资源管理器
        /// </summary>
        private static System.Resources.ResourceManager rm = new System.Resources.ResourceManager("JalvoZa.Res_LR5092.Res_CollectorSet", System.Reflection.Assembly.Load("JalvoZa"));


        /// <summary>
        /// 更改DataGridView的表头显示格式 -- 机器测定管理
        /// </summary>
        public static void DgvCellPainting(DataGridView dgv, DataGridViewCellPaintingEventArgs e)
        {
            // These are filled only for the header cells this method draws itself; for every other
            // cell the method returns without drawing, and the grid paints the cell normally.
            int top = 0;
            int left = 0;
            int heith = 0;
            int width = 0;

            // A RowIndex of -1 marks the column header row, so data cells are never custom-drawn
            // here.
            if (e.RowIndex == -1)
            {
                // Only the headers of columns 0 and 1 are drawn by hand. Each is widened by column
                // 1's width, so the pair reads as a single header block.
                if (e.ColumnIndex == 0 || e.ColumnIndex == 1)
                {
                    // Position and size come from the event's clip rectangle rather than
                    // e.CellBounds, so the drawn block follows the area the grid asks to repaint.
                    top = e.ClipBounds.Top;
                    left = e.ClipBounds.Left;
                    heith = e.ClipBounds.Height;
                    width = e.ClipBounds.Width;

                    // This extra width is added to the right of the clip rectangle. Example: clip
                    // left 0, width 80 and a column 1 width of 60 give a 140-pixel-wide fill
                    // covering x 0 to 139.
                    int border = dgv.Columns[1].Width;

                    Rectangle rec = new Rectangle(left, top, width + border, heith);

                    // The using block disposes the brush after the fill. Filling with the cell's
                    // back colour covers the header area, and this method draws no header text
                    // afterwards.
                    using (Brush bh = new SolidBrush(e.CellStyle.BackColor))
                    {
                        e.Graphics.FillRectangle(bh, rec);
                    }

                    using (Pen border_pen = new Pen(Color.WhiteSmoke))
                    {
                        // A light line just inside the top edge. It is drawn before the
                        // grid-colour border so that the border lines end up on top of it.
                        e.Graphics.DrawLine(border_pen, left + 1, top + 1, width + border - 1, top);
                    }

                    using (Pen gridColor_pen = new Pen(dgv.GridColor))
                    {
                        // The top and bottom borders use the grid's own colour and span the full
                        // widened width, from left to left + width + border.
                        e.Graphics.DrawLine(gridColor_pen, left, top, left + border + width, top);
                        e.Graphics.DrawLine(gridColor_pen, left, top + heith - 1, left + border + width, top + heith - 1);

                        // These are the left and right borders. The right one sits at left + width
                        // + border, the far end of the widened block, so no grid line is drawn
                        // between columns 0 and 1.
                        e.Graphics.DrawLine(gridColor_pen, left, top, left, top + heith);
                        e.Graphics.DrawLine(gridColor_pen, left + width + border, top, left + width + border, top + heith);
                    }

                    // Setting Handled to true stops the grid from running its default header
                    // painting for this cell, which would otherwise draw over the custom block.
                    e.Handled = true;
                }
            }
        }


        /// <summary>
        /// 更改DataGridView的表头显示格式 -- 本体参数设定
        /// </summary>
        public static void DgvCellPaint(DataGridView dgv, DataGridViewCellPaintingEventArgs e)
        {
            int top = 0;
            int left = 0;
            int heith = 0;
            int width = 0;

            // Same header-only rule as DgvCellPainting: data rows keep their default painting.
            if (e.RowIndex == -1)
            {
                // Here the headers of columns 0 to 3 are drawn by hand, and each is widened by
                // column 2's width instead of column 1's.
                if (e.ColumnIndex == 0 || e.ColumnIndex == 1 || e.ColumnIndex == 2||e.ColumnIndex == 3)
                {
                    top = e.ClipBounds.Top;
                    left = e.ClipBounds.Left;
                    heith = e.ClipBounds.Height;
                    width = e.ClipBounds.Width;

                    // Column 2's width is read on every header paint, so resizing that column
                    // changes how far each custom block reaches. Example: a clip width of 70 and a
                    // column 2 width of 90 give a 160-pixel block.
                    int border = dgv.Columns[2].Width;

                    Rectangle rec = new Rectangle(left, top, width + border, heith);

                    using (Brush bh = new SolidBrush(e.CellStyle.BackColor))
                    {
                        e.Graphics.FillRectangle(bh, rec);
                    }

                    // The top highlight uses pure White where DgvCellPainting uses WhiteSmoke;
                    // otherwise the drawing steps match.
                    using (Pen border_pen = new Pen(Color.White))
                    {
                        e.Graphics.DrawLine(border_pen, left + 1, top + 1, width + border - 1, top);
                    }

                    using (Pen gridColor_pen = new Pen(dgv.GridColor))
                    {
                        // The grid-colour border goes around the widened block and is drawn after
                        // the fill and the highlight, so neither covers it.
                        e.Graphics.DrawLine(gridColor_pen, left, top, left + border + width, top);
                        e.Graphics.DrawLine(gridColor_pen, left, top + heith - 1, left + border + width, top + heith - 1);

                        e.Graphics.DrawLine(gridColor_pen, left, top, left, top + heith);
                        e.Graphics.DrawLine(gridColor_pen, left + width + border, top, left + width + border, top + heith);
                    }

                    // Marks the cell as painted, so the grid skips its default header drawing.
                    e.Handled = true;
                }
            }
        }

        #region 机器测定管理方法


        #region 机器测定管理当前存在设定文件的仪器集合
        /// <summary>
        /// 机器测定管理当前存在设定文件的仪器集合
        /// </summary>
        public static List<LR5092SetXml> GetLR5092SetXml()
        {
            // Result list. It stays empty when no file in the folder loads, so callers get an
            // empty list rather than null.
            List<LR5092SetXml> Start_List = new List<LR5092SetXml>();
            LR5092XmlSerializer<LR5092SetXml> Serializer = new LR5092XmlSerializer<LR5092SetXml>();
            // Lists every set_*.xml file in the application's LR5092 folder. This call is outside
            // the try block, so a missing or unreadable folder throws from Directory.GetFiles to
            // the caller instead of giving an empty list.
            string[] files = Directory.GetFiles(PublicClass.GetApplicationPath("LR5092"), "set_*.xml");
            for (int i = 0; i < files.Length; i++)
            {
                // Each file is handled on its own. An exception while reading one file is
                // swallowed and the loop moves to the next, so one bad file does not stop the
                // scan.
                try
                {
                    LR5092SetXml OneLR = new LR5092SetXml();
                    // A file is added only when DeserializeSDCardSetData returns LR5092_OK; any
                    // other status drops it silently. Example: with three files where the second
                    // returns another status, the list holds the first and third, in the order
                    // GetFiles returned them.
                    if (Serializer.DeserializeSDCardSetData(files[i], out OneLR) == LR5092Status.LR5092_OK)
                    {
                        Start_List.Add(OneLR);
                    }
                } 
                catch
                { 
                }
            }

            // No sorting or duplicate check is done, so the order is whatever Directory.GetFiles
            // returned.
            return Start_List;
        }
        #endregion

        /// <summary>
        /// 取出机器测定管理一个存在设定文件的仪器集合
        /// </summary>
        public static bool GetOneLR5092SetXml(ref LR5092SetXml SetXml,string Serial)
        {
            // Builds the path from the serial alone, as the LR5092 folder, a backslash, SET_, the
            // serial and .xml. Example: serial 123 gives SET_123.xml in that folder.
            string File_Path = PublicClass.GetApplicationPath("LR5092") + "\\" + "SET_" + Serial + ".xml";
            // A missing file returns false and leaves SetXml as the caller passed it.
            if (!System.IO.File.Exists(File_Path))
            {
                return false;
            }
            // Here success means only that DeserializeLR5092SetData threw nothing. Unlike
            // GetLR5092SetXml, no status value is checked.
            try
            {
                LR5092XmlSerializer<LR5092SetXml> Serializer = new LR5092XmlSerializer<LR5092SetXml>();
                // The caller's variable is passed by ref, so whatever the deserializer leaves in
                // it is what the caller sees after a true return.
                Serializer.DeserializeLR5092SetData(File_Path, ref SetXml);
                return true;
            }
            catch
            {
                // Any exception during reading becomes false, so the caller cannot tell a missing
                // file from one that failed to read.
                return false;
            }
        }

        #region 机器测定管理互换LR5092Settings信息
        /// <summary>
        /// 机器测定管理互换LR5092Settings信息
        /// </summary>
        public static void SwapLR5092Settings(ClassLR5000Info.LR5092Settings source, ClassLR5000Info.LR5092Settings des)
        {

            // Copies field by field into des, which must already hold an SD list; des keeps any
            // field not listed here. des has no LR5000Settings when it was loaded from a SET file
            // without the memory set, so a new one is made to copy into.
            des.ModuleComment = source.ModuleComment;
            des.fSendClosk = source.fSendClosk;
            if (des.LR5000Settings == null)
            {
                des.LR5000Settings = new ClassLR5000Info.LR5000Settings();
            }
            // source.LR5000Settings and source.SD_LR5000Settings are read without null checks, so
            // both must be non-null. A source filled by ConvertXMLToLRSetting from a file without
            // a memory set has LR5000Settings null and cannot be passed here.
            des.LR5000Settings.AutoDispOff = source.LR5000Settings.AutoDispOff;
            des.LR5000Settings.CH1_Comment = source.LR5000Settings.CH1_Comment;
            des.LR5000Settings.CH2_Comment = source.LR5000Settings.CH2_Comment;
            des.LR5000Settings.IntervalSec = source.LR5000Settings.IntervalSec;
            des.LR5000Settings.LR5092_SendComment = source.LR5000Settings.LR5092_SendComment;

            des.LR5000Settings.ModuleComment = source.LR5000Settings.ModuleComment;
            des.LR5000Settings.ModuleKind = source.LR5000Settings.ModuleKind;

            des.LR5000Settings.RecMode = source.LR5000Settings.RecMode;
            des.LR5000Settings.RecStartMethod = source.LR5000Settings.RecStartMethod;
            des.LR5000Settings.RecStartTime = source.LR5000Settings.RecStartTime;
            des.LR5000Settings.RecStopMethod = source.LR5000Settings.RecStopMethod;
            des.LR5000Settings.RecStopTime = source.LR5000Settings.RecStopTime;
            // Top-level copying ends here. SaveHour is not among the copied fields, so
            // des.LR5000Settings keeps its own value, whereas SwapLR5000Settings does copy
            // SaveHour.
            des.LR5000Settings.SaveLastData = source.LR5000Settings.SaveLastData;

            ///CH1的转换 开始
            des.LR5000Settings.CH1.Enabled = source.LR5000Settings.CH1.Enabled;
            // The channel number is set to 1 here, and CH2's to 2 below, instead of being copied,
            // so des ends up with the two channels numbered in order whatever source held.
            des.LR5000Settings.CH1._chNumber = 1;
            des.LR5000Settings.CH1.Filter = source.LR5000Settings.CH1.Filter;
            des.LR5000Settings.CH1.PreheatSec = source.LR5000Settings.CH1.PreheatSec;
            des.LR5000Settings.CH1.Range = source.LR5000Settings.CH1.Range;
            //--和报警有关
            des.LR5000Settings.CH1.Alarm.Enabled = source.LR5000Settings.CH1.Alarm.Enabled;
            // Limits and output are copied even when the alarm is off, so des holds them if the
            // alarm is switched on later. CheckSettingsChange ignores them while the alarm is
            // disabled.
            des.LR5000Settings.CH1.Alarm.HiLimt = source.LR5000Settings.CH1.Alarm.HiLimt;
            des.LR5000Settings.CH1.Alarm.LoLimit = source.LR5000Settings.CH1.Alarm.LoLimit;
            des.LR5000Settings.CH1.Alarm.Output = source.LR5000Settings.CH1.Alarm.Output;

            //--和标度变换有关
            des.LR5000Settings.CH1.Scaling.Enabeled = source.LR5000Settings.CH1.Scaling.Enabeled;
            // The scaling values are likewise copied regardless of Enabeled, so a disabled scaling
            // keeps its coefficients and points.
            des.LR5000Settings.CH1.Scaling.A = source.LR5000Settings.CH1.Scaling.A;
            des.LR5000Settings.CH1.Scaling.B = source.LR5000Settings.CH1.Scaling.B;
            des.LR5000Settings.CH1.Scaling.DestinationData1 = source.LR5000Settings.CH1.Scaling.DestinationData1;
            des.LR5000Settings.CH1.Scaling.DestinationData2 = source.LR5000Settings.CH1.Scaling.DestinationData2;
            des.LR5000Settings.CH1.Scaling.DpPoint = source.LR5000Settings.CH1.Scaling.DpPoint;
            des.LR5000Settings.CH1.Scaling.Exp = source.LR5000Settings.CH1.Scaling.Exp;
            des.LR5000Settings.CH1.Scaling.SourceData1 = source.LR5000Settings.CH1.Scaling.SourceData1;
            des.LR5000Settings.CH1.Scaling.SourceData2 = source.LR5000Settings.CH1.Scaling.SourceData2;
            des.LR5000Settings.CH1.Scaling.SettingMethod_Example = source.LR5000Settings.CH1.Scaling.SettingMethod_Example;
            des.LR5000Settings.CH1.UnitString = source.LR5000Settings.CH1.UnitString;
            ///CH1的转换 结束


            ///CH2的转换 开始
            des.LR5000Settings.CH2.Enabled = source.LR5000Settings.CH2.Enabled;
            des.LR5000Settings.CH2._chNumber = 2;
            des.LR5000Settings.CH2.Filter = source.LR5000Settings.CH2.Filter;
            des.LR5000Settings.CH2.PreheatSec = source.LR5000Settings.CH2.PreheatSec;
            des.LR5000Settings.CH2.Range = source.LR5000Settings.CH2.Range;
            //--和报警有关
            des.LR5000Settings.CH2.Alarm.Enabled = source.LR5000Settings.CH2.Alarm.Enabled;
            des.LR5000Settings.CH2.Alarm.HiLimt = source.LR5000Settings.CH2.Alarm.HiLimt;
            des.LR5000Settings.CH2.Alarm.LoLimit = source.LR5000Settings.CH2.Alarm.LoLimit;
            des.LR5000Settings.CH2.Alarm.Output = source.LR5000Settings.CH2.Alarm.Output;

            //--和标度变换有关
            des.LR5000Settings.CH2.Scaling.Enabeled = source.LR5000Settings.CH2.Scaling.Enabeled;
            des.LR5000Settings.CH2.Scaling.A = source.LR5000Settings.CH2.Scaling.A;
            des.LR5000Settings.CH2.Scaling.B = source.LR5000Settings.CH2.Scaling.B;
            des.LR5000Settings.CH2.Scaling.DestinationData1 = source.LR5000Settings.CH2.Scaling.DestinationData1;
            des.LR5000Settings.CH2.Scaling.DestinationData2 = source.LR5000Settings.CH2.Scaling.DestinationData2;
            des.LR5000Settings.CH2.Scaling.DpPoint = source.LR5000Settings.CH2.Scaling.DpPoint;
            des.LR5000Settings.CH2.Scaling.Exp = source.LR5000Settings.CH2.Scaling.Exp;
            des.LR5000Settings.CH2.Scaling.SourceData1 = source.LR5000Settings.CH2.Scaling.SourceData1;
            des.LR5000Settings.CH2.Scaling.SourceData2 = source.LR5000Settings.CH2.Scaling.SourceData2;
            des.LR5000Settings.CH2.Scaling.SettingMethod_Example = source.LR5000Settings.CH2.Scaling.SettingMethod_Example;
            des.LR5000Settings.CH2.UnitString = source.LR5000Settings.CH2.UnitString;
            ///CH2的转换 结束

            for (int i = 0; i < source.SD_LR5000Settings.Count; i++)
            {
                // Each SD entry is copied into a new LR5000Settings and appended, so des's list
                // never shares entry objects with source. Entries already in des stay: des holding
                // 1 entry and source holding 2 ends with 3, and a second call with the same source
                // adds the 2 again.
                ClassLR5000Info.LR5000Settings setting = new ClassLR5000Info.LR5000Settings();
                setting.AutoDispOff = source.SD_LR5000Settings[i].AutoDispOff;
                setting.CH1_Comment = source.SD_LR5000Settings[i].CH1_Comment;
                setting.CH2_Comment = source.SD_LR5000Settings[i].CH2_Comment;
                setting.IntervalSec = source.SD_LR5000Settings[i].IntervalSec;
                setting.LR5092_SendComment = source.SD_LR5000Settings[i].LR5092_SendComment;

                setting.ModuleComment = source.SD_LR5000Settings[i].ModuleComment;
                setting.ModuleKind = source.SD_LR5000Settings[i].ModuleKind;

                setting.RecMode = source.SD_LR5000Settings[i].RecMode;
                setting.RecStartMethod = source.SD_LR5000Settings[i].RecStartMethod;
                setting.RecStartTime = source.SD_LR5000Settings[i].RecStartTime;
                setting.RecStopMethod = source.SD_LR5000Settings[i].RecStopMethod;
                setting.RecStopTime = source.SD_LR5000Settings[i].RecStopTime;
                setting.SaveLastData = source.SD_LR5000Settings[i].SaveLastData;

                ///CH1的转换 开始
                setting.CH1.Enabled = source.SD_LR5000Settings[i].CH1.Enabled;
                // SD entries get the fixed channel numbers 1 and 2, in the same way as the main
                // settings.
                setting.CH1._chNumber = 1;
                setting.CH1.Filter = source.SD_LR5000Settings[i].CH1.Filter;
                setting.CH1.PreheatSec = source.SD_LR5000Settings[i].CH1.PreheatSec;
                setting.CH1.Range = source.SD_LR5000Settings[i].CH1.Range;
                //--和报警有关
                setting.CH1.Alarm.Enabled = source.SD_LR5000Settings[i].CH1.Alarm.Enabled;
                setting.CH1.Alarm.HiLimt = source.SD_LR5000Settings[i].CH1.Alarm.HiLimt;
                setting.CH1.Alarm.LoLimit = source.SD_LR5000Settings[i].CH1.Alarm.LoLimit;
                setting.CH1.Alarm.Output = source.SD_LR5000Settings[i].CH1.Alarm.Output;

                //--和标度变换有关
                setting.CH1.Scaling.Enabeled = source.SD_LR5000Settings[i].CH1.Scaling.Enabeled;
                setting.CH1.Scaling.A = source.SD_LR5000Settings[i].CH1.Scaling.A;
                setting.CH1.Scaling.B = source.SD_LR5000Settings[i].CH1.Scaling.B;
                setting.CH1.Scaling.DestinationData1 = source.SD_LR5000Settings[i].CH1.Scaling.DestinationData1;
                setting.CH1.Scaling.DestinationData2 = source.SD_LR5000Settings[i].CH1.Scaling.DestinationData2;
                setting.CH1.Scaling.DpPoint = source.SD_LR5000Settings[i].CH1.Scaling.DpPoint;
                setting.CH1.Scaling.Exp = source.SD_LR5000Settings[i].CH1.Scaling.Exp;
                setting.CH1.Scaling.SourceData1 = source.SD_LR5000Settings[i].CH1.Scaling.SourceData1;
                setting.CH1.Scaling.SourceData2 = source.SD_LR5000Settings[i].CH1.Scaling.SourceData2;
                setting.CH1.Scaling.SettingMethod_Example = source.SD_LR5000Settings[i].CH1.Scaling.SettingMethod_Example;
                setting.CH1.UnitString = source.SD_LR5000Settings[i].CH1.Scaling.UnitString;
                ///CH1的转换 结束


                ///CH2的转换 开始
                setting.CH2.Enabled = source.SD_LR5000Settings[i].CH2.Enabled;
                setting.CH2._chNumber = 2;
                setting.CH2.Filter = source.SD_LR5000Settings[i].CH2.Filter;
                setting.CH2.PreheatSec = source.SD_LR5000Settings[i].CH2.PreheatSec;
                setting.CH2.Range = source.SD_LR5000Settings[i].CH2.Range;
                //--和报警有关
                setting.CH2.Alarm.Enabled = source.SD_LR5000Settings[i].CH2.Alarm.Enabled;
                setting.CH2.Alarm.HiLimt = source.SD_LR5000Settings[i].CH2.Alarm.HiLimt;
                setting.CH2.Alarm.LoLimit = source.SD_LR5000Settings[i].CH2.Alarm.LoLimit;
                setting.CH2.Alarm.Output = source.SD_LR5000Settings[i].CH2.Alarm.Output;

                //--和标度变换有关
                setting.CH2.Scaling.Enabeled = source.SD_LR5000Settings[i].CH2.Scaling.Enabeled;
                setting.CH2.Scaling.A = source.SD_LR5000Settings[i].CH2.Scaling.A;
                setting.CH2.Scaling.B = source.SD_LR5000Settings[i].CH2.Scaling.B;
                setting.CH2.Scaling.DestinationData1 = source.SD_LR5000Settings[i].CH2.Scaling.DestinationData1;
                setting.CH2.Scaling.DestinationData2 = source.SD_LR5000Settings[i].CH2.Scaling.DestinationData2;
                setting.CH2.Scaling.DpPoint = source.SD_LR5000Settings[i].CH2.Scaling.DpPoint;
                setting.CH2.Scaling.Exp = source.SD_LR5000Settings[i].CH2.Scaling.Exp;
                setting.CH2.Scaling.SourceData1 = source.SD_LR5000Settings[i].CH2.Scaling.SourceData1;
                setting.CH2.Scaling.SourceData2 = source.SD_LR5000Settings[i].CH2.Scaling.SourceData2;
                setting.CH2.UnitString = source.SD_LR5000Settings[i].CH2.Scaling.UnitString;
                setting.CH2.Scaling.SettingMethod_Example = source.SD_LR5000Settings[i].CH2.Scaling.SettingMethod_Example;
                ///CH2的转换 结束

                des.SD_LR5000Settings.Add(setting);
            }

        }
        #endregion

        #region 机器测定管理互换LR5000剩余机种的信息
        /// <summary>
        /// 机器测定管理互换LR5000剩余机种的信息
        /// </summary>
        public static void SwapLR5000Settings(ClassLR5000Info.LR5000Settings source, ClassLR5000Info.LR5000Settings des)
        {
            if (des == null)
            {
                des = new ClassLR5000Info.LR5000Settings();
            }
            // Copies every top-level field, SaveHour included, and both channels with their Alarm
            // and Scaling parts, all read from source without null checks. The SD list is not
            // touched, so any SD entries on des stay as they were.
            des.AutoDispOff = source.AutoDispOff;
            des.CH1_Comment = source.CH1_Comment;
            des.CH2_Comment = source.CH2_Comment;
            des.LR5092_SendComment = source.LR5092_SendComment;
            des.IntervalSec = source.IntervalSec;
            des.SaveHour = source.SaveHour;

            des.ModuleComment = source.ModuleComment;
            des.ModuleKind = source.ModuleKind;

            des.RecMode = source.RecMode;
            des.RecStartMethod = source.RecStartMethod;
            des.RecStartTime = source.RecStartTime;
            des.RecStopMethod = source.RecStopMethod;
            des.RecStopTime = source.RecStopTime;
            des.SaveLastData = source.SaveLastData;

            ///CH1的转换 开始
            des.CH1.Enabled = source.CH1.Enabled;
            // Channel numbers are forced to 1 and 2, as in SwapLR5092Settings.
            des.CH1._chNumber = 1;
            des.CH1.Filter = source.CH1.Filter;
            des.CH1.PreheatSec = source.CH1.PreheatSec;
            des.CH1.Range = source.CH1.Range;
            //--和报警有关
            des.CH1.Alarm.Enabled = source.CH1.Alarm.Enabled;
            des.CH1.Alarm.HiLimt = source.CH1.Alarm.HiLimt;
            des.CH1.Alarm.LoLimit = source.CH1.Alarm.LoLimit;
            des.CH1.Alarm.Output = source.CH1.Alarm.Output;

            //--和标度变换有关
            des.CH1.Scaling.Enabeled = source.CH1.Scaling.Enabeled;
            des.CH1.Scaling.A = source.CH1.Scaling.A;
            des.CH1.Scaling.B = source.CH1.Scaling.B;
            des.CH1.Scaling.DestinationData1 = source.CH1.Scaling.DestinationData1;
            des.CH1.Scaling.DestinationData2 = source.CH1.Scaling.DestinationData2;
            des.CH1.Scaling.DpPoint = source.CH1.Scaling.DpPoint;
            des.CH1.Scaling.Exp = source.CH1.Scaling.Exp;
            des.CH1.Scaling.SourceData1 = source.CH1.Scaling.SourceData1;
            des.CH1.Scaling.SourceData2 = source.CH1.Scaling.SourceData2;
            des.CH1.Scaling.SettingMethod_Example = source.CH1.Scaling.SettingMethod_Example;
            // The unit text is written to Scaling.UnitString, the same place ConvertXMLToLRSetting
            // writes it.
            des.CH1.Scaling.UnitString = source.CH1.Scaling.UnitString;
            ///CH1的转换 结束


            ///CH2的转换 开始
            des.CH2.Enabled = source.CH2.Enabled;
            des.CH2._chNumber = 2;
            des.CH2.Filter = source.CH2.Filter;
            des.CH2.PreheatSec = source.CH2.PreheatSec;
            des.CH2.Range = source.CH2.Range;
            //--和报警有关
            des.CH2.Alarm.Enabled = source.CH2.Alarm.Enabled;
            des.CH2.Alarm.HiLimt = source.CH2.Alarm.HiLimt;
            des.CH2.Alarm.LoLimit = source.CH2.Alarm.LoLimit;
            des.CH2.Alarm.Output = source.CH2.Alarm.Output;

            //--和标度变换有关
            des.CH2.Scaling.Enabeled = source.CH2.Scaling.Enabeled;
            des.CH2.Scaling.A = source.CH2.Scaling.A;
            des.CH2.Scaling.B = source.CH2.Scaling.B;
            des.CH2.Scaling.DestinationData1 = source.CH2.Scaling.DestinationData1;
            des.CH2.Scaling.DestinationData2 = source.CH2.Scaling.DestinationData2;
            des.CH2.Scaling.DpPoint = source.CH2.Scaling.DpPoint;
            des.CH2.Scaling.Exp = source.CH2.Scaling.Exp;
            des.CH2.Scaling.SourceData1 = source.CH2.Scaling.SourceData1;
            des.CH2.Scaling.SourceData2 = source.CH2.Scaling.SourceData2;
            des.CH2.Scaling.SettingMethod_Example = source.CH2.Scaling.SettingMethod_Example;
            des.CH2.Scaling.UnitString = source.CH2.Scaling.UnitString;
            ///CH2的转换 结束
        }
        #endregion


        #region 机器测定管理检查LR5092Settings信息是否不同
        /// <summary>
        /// 机器测定管理检查LR5092Settings信息是否不同
        /// </summary>
        public static bool CheckLR5092SettingsChange(string ModuleComment, bool fSendClosk)
        {
            // This local flag shadows the static IsChange field, which this method neither reads
            // nor sets. Likewise, the ModuleComment parameter hides the static field of that name.
            bool IsChange = false;

            LR5092SetXml LRXml = new LR5092SetXml();
            string Serial = "";
            // Scans every row and keeps the serial of the last row whose Check column is true, so
            // when several rows are checked, the lowest one wins. Convert.ToBoolean throws if a
            // Check cell holds DBNull.
            for (int i = 0; i < LR5092EquipmentShow.DtdgvMessage.Rows.Count; i++)
            {
                if (Convert.ToBoolean(LR5092EquipmentShow.DtdgvMessage.Rows[i]["Check"]))
                {
                    Serial = LR5092EquipmentShow.DtdgvMessage.Rows[i]["Serial"].ToString();
                }
            }
            // No checked row means there is nothing to compare, and that is reported as no change.
            if (Serial == "")
            {
                return false;
            }

            // A serial with no readable SET file is counted as changed in the else branch, since
            // there is no saved state to match.
            if (LR5092CollectorSet.GetOneLR5092SetXml(ref LRXml, Serial))
            {
                // A fresh target with a non-null main settings object and an empty SD list,
                // because ConvertXMLToLRSetting writes into both without creating them.
                ClassLR5000Info.LR5092Settings OneDevice = new ClassLR5000Info.LR5092Settings();
                OneDevice.LR5000Settings = new ClassLR5000Info.LR5000Settings();
                OneDevice.SD_LR5000Settings = new List<ClassLR5000Info.LR5000Settings>();
                LR5092CollectorSet.ConvertXMLToLRSetting(LRXml, OneDevice);

                // Collector-level values are compared first. A difference here sets the flag, and
                // the checks below still run but can only set it to true again.
                if (ModuleComment != OneDevice.ModuleComment || fSendClosk != OneDevice.fSendClosk)
                {
                    IsChange = true;
                }


                // Main module settings are compared through CheckSettingsChange, which also counts
                // one side null and the other not as a change. OneDevice.LR5000Settings is null
                // when the file had no memory set.
                if (CheckSettingsChange(LR5092Settings.LR5000Settings, OneDevice.LR5000Settings))
                {
                    IsChange = true;
                }
                else
                {
                    // SD lists are compared only when the main settings match. Different lengths
                    // count as a change without comparing entries. Example: 3 edited entries
                    // against 2 saved gives true at once.
                    if (LR5092Settings.SD_LR5000Settings.Count != OneDevice.SD_LR5000Settings.Count)
                    {
                        IsChange = true;
                    }
                    else
                    {
                        // Lists of equal length are compared pairwise by index, so the same
                        // entries in a different order also count as a change. The loop does not
                        // stop early, but the result is the same.
                        for (int i = 0; i < LR5092Settings.SD_LR5000Settings.Count; i++)
                        {
                            if (CheckSettingsChange(LR5092Settings.SD_LR5000Settings[i], OneDevice.SD_LR5000Settings[i]))
                            {
                                IsChange = true;
                            }
                        }
                    }
                }
            }
            else
            {
                // Reached for a missing or unreadable file for the selected serial.
                IsChange = true;
            }

            // true means the edited settings differ from the saved SET file, or that no saved file
            // could be read.
            return IsChange;
        }
        #endregion

        #region 机器测定管理检查设定信息是否不同
        /// <summary>
        /// 机器测定管理检查设定信息是否不同
        /// </summary>
        public static bool CheckSettingsChange(ClassLR5000Info.LR5000Settings source, ClassLR5000Info.LR5000Settings des)
        {
            // Returns true at the first field that differs and false only when every compared
            // field matches. SaveHour, the channel numbers, UnitString and SettingMethod_Example
            // are not compared, so a change to only those reports no change.
            bool IsChange = false;

            // Exactly one null side counts as a change, because the settings exist on one side
            // only.
            if (source == null && des != null || source != null && des == null)
            {
                IsChange = true;
                return IsChange;
            }
            // Both sides null leaves nothing that could differ, so the result is no change.
            if (source == null && des == null)
            {
                return IsChange;
            }

            // From here both sides are non-null. Fields are compared in a fixed order; the order
            // decides only which check returns first, not the result.
            if (des.AutoDispOff != source.AutoDispOff)
            {
                IsChange = true;
                return IsChange;
            }
            if (des.CH1_Comment != source.CH1_Comment)
            {
                IsChange = true;
                return IsChange;
            }
            if (des.CH2_Comment != source.CH2_Comment)
            {
                IsChange = true;
                return IsChange;
            }
            if (des.LR5092_SendComment != source.LR5092_SendComment)
            {
                IsChange = true;
                return IsChange;
            }
            if (des.IntervalSec != source.IntervalSec)
            {
                IsChange = true;
                return IsChange;
            }

            if (des.ModuleComment != source.ModuleComment)
            {
                IsChange = true;
                return IsChange;
            }

            if (des.ModuleKind != source.ModuleKind)
            {
                IsChange = true;
                return IsChange;
            }

            if (des.RecMode != source.RecMode)
            {
                IsChange = true;
                return IsChange;
            }
            if (des.RecStartMethod != source.RecStartMethod)
            {
                IsChange = true;
                return IsChange;
            }
            if (des.RecStartTime != source.RecStartTime)
            {
                IsChange = true;
                return IsChange;
            }
            if (des.RecStopMethod != source.RecStopMethod)
            {
                IsChange = true;
                return IsChange;
            }
            if (des.RecStopTime != source.RecStopTime)
            {
                IsChange = true;
                return IsChange;
            }
            if (des.SaveLastData != source.SaveLastData)
            {
                IsChange = true;
                return IsChange;
            }

            // Channel 1 basic fields. CH1 and its Alarm and Scaling parts are read without null
            // checks on either side.
            if (des.CH1.Enabled != source.CH1.Enabled)
            {
                IsChange = true;
                return IsChange;
            }
            if (des.CH1.Filter != source.CH1.Filter)
            {
                IsChange = true;
                return IsChange;
            }
            if (des.CH1.PreheatSec != source.CH1.PreheatSec)
            {
                IsChange = true;
                return IsChange;
            }
            if (des.CH1.Range != source.CH1.Range)
            {
                IsChange = true;
                return IsChange;
            }
            // Limits and output count only while the alarm is on. Enabled already matches on both
            // sides at this point, so checking des alone is enough. Example: both alarms off, with
            // HiLimt 50 against 80, is no change.
            if (des.CH1.Alarm.Enabled != source.CH1.Alarm.Enabled)
            {
                IsChange = true;
                return IsChange;
            }
            else
            {
                if (des.CH1.Alarm.Enabled)
                {
                    if (des.CH1.Alarm.HiLimt != source.CH1.Alarm.HiLimt)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                    if (des.CH1.Alarm.LoLimit != source.CH1.Alarm.LoLimit)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                    if (des.CH1.Alarm.Output != source.CH1.Alarm.Output)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                }
            }

            // Scaling follows the same rule: A, B, DestinationData1 and 2, DpPoint, Exp,
            // SourceData1 and 2 are compared only when scaling is enabled on both sides.
            if (des.CH1.Scaling.Enabeled != source.CH1.Scaling.Enabeled)
            {
                IsChange = true;
                return IsChange;
            }
            else
            {
                if (des.CH1.Scaling.Enabeled)
                {
                    if (des.CH1.Scaling.A != source.CH1.Scaling.A)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                    if (des.CH1.Scaling.B != source.CH1.Scaling.B)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                    if (des.CH1.Scaling.DestinationData1 != source.CH1.Scaling.DestinationData1)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                    if (des.CH1.Scaling.DestinationData2 != source.CH1.Scaling.DestinationData2)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                    if (des.CH1.Scaling.DpPoint != source.CH1.Scaling.DpPoint)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                    if (des.CH1.Scaling.Exp != source.CH1.Scaling.Exp)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                    if (des.CH1.Scaling.SourceData1 != source.CH1.Scaling.SourceData1)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                    if (des.CH1.Scaling.SourceData2 != source.CH1.Scaling.SourceData2)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                }
            }


            // Channel 2 goes through the same checks and the same gating as channel 1.
            if (des.CH2.Enabled != source.CH2.Enabled)
            {
                IsChange = true;
                return IsChange;
            }
            if (des.CH2.Filter != source.CH2.Filter)
            {
                IsChange = true;
                return IsChange;
            }
            if (des.CH2.PreheatSec != source.CH2.PreheatSec)
            {
                IsChange = true;
                return IsChange;
            }
            if (des.CH2.Range != source.CH2.Range)
            {
                IsChange = true;
                return IsChange;
            }
            if (des.CH2.Alarm.Enabled != source.CH2.Alarm.Enabled)
            {
                IsChange = true;
                return IsChange;
            }
            else
            {
                if (des.CH2.Alarm.Enabled)
                {
                    if (des.CH2.Alarm.HiLimt != source.CH2.Alarm.HiLimt)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                    if (des.CH2.Alarm.LoLimit != source.CH2.Alarm.LoLimit)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                    if (des.CH2.Alarm.Output != source.CH2.Alarm.Output)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                }
            }

            if (des.CH2.Scaling.Enabeled != source.CH2.Scaling.Enabeled)
            {
                IsChange = true;
                return IsChange;
            }
            else
            {
                if (des.CH2.Scaling.Enabeled)
                {
                    if (des.CH2.Scaling.A != source.CH2.Scaling.A)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                    if (des.CH2.Scaling.B != source.CH2.Scaling.B)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                    if (des.CH2.Scaling.DestinationData1 != source.CH2.Scaling.DestinationData1)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                    if (des.CH2.Scaling.DestinationData2 != source.CH2.Scaling.DestinationData2)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                    if (des.CH2.Scaling.DpPoint != source.CH2.Scaling.DpPoint)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                    if (des.CH2.Scaling.Exp != source.CH2.Scaling.Exp)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                    if (des.CH2.Scaling.SourceData1 != source.CH2.Scaling.SourceData1)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                    if (des.CH2.Scaling.SourceData2 != source.CH2.Scaling.SourceData2)
                    {
                        IsChange = true;
                        return IsChange;
                    }
                }
            }

            // Reached only when every compared field matched, so the result is false.
            return IsChange;
        }
        #endregion

        #region 机器测定管理单个XML文件转换为LR5000设定信息
        /// <summary>
        /// 机器测定管理单个XML文件转换为LR5000设定信息
        /// </summary>
        public static void ConvertXMLToLRSetting(LR5092SetXml SetXml, ClassLR5000Info.LR5092Settings LR)
        {
            // Fills an existing LR5092Settings from a deserialized SET file. LR must already hold
            // a non-null LR5000Settings when the file has a memory set, and a non-null
            // SD_LR5000Settings when it has an SD list, because both are written into, not
            // created.
            LR.ModuleComment = SetXml.ModuleComment;
            // The file's IsMachine flag becomes fSendClosk on the settings object.
            LR.fSendClosk = SetXml.IsMachine;
            // A file without a memory set leaves LR with LR5000Settings null in the else branch.
            // CheckSettingsChange counts that as different from any non-null settings.
            if (SetXml.MemerySet != null)
            {
                LR.LR5000Settings.AutoDispOff = SetXml.MemerySet.AutoDispOff;
                LR.LR5000Settings.CH1_Comment = SetXml.MemerySet.CH1.CHComment;
                LR.LR5000Settings.CH2_Comment = SetXml.MemerySet.CH2.CHComment;
                LR.LR5000Settings.IntervalSec = SetXml.MemerySet.IntervalSec;
                LR.LR5000Settings.ModuleComment = SetXml.MemerySet.ModuleComment;
                // The file's ModuleNum is stored as ModuleKind.
                LR.LR5000Settings.ModuleKind = SetXml.MemerySet.ModuleNum;
                LR.LR5000Settings.RecMode = SetXml.MemerySet.RecMode;
                LR.LR5000Settings.RecStartMethod = SetXml.MemerySet.RecStartMethod;
                LR.LR5000Settings.RecStartTime = SetXml.MemerySet.RecStartTime;
                LR.LR5000Settings.RecStopMethod = SetXml.MemerySet.RecStopMethod;
                LR.LR5000Settings.RecStopTime = SetXml.MemerySet.RecStopTime;
                LR.LR5000Settings.SaveLastData = SetXml.MemerySet.SaveLastData;
                LR.LR5000Settings.LR5092_SendComment = SetXml.MemerySet.LR5092_SendComment;
                // SaveHour is taken for the main settings only; the SD entries below do not read
                // it.
                LR.LR5000Settings.SaveHour = SetXml.MemerySet.SaveHour;

                ///CH1的转换 开始
                LR.LR5000Settings.CH1.Enabled = SetXml.MemerySet.CH1.Enabled;
                // Channel numbers are set to 1 and 2 rather than read from the file.
                LR.LR5000Settings.CH1._chNumber = 1;
                LR.LR5000Settings.CH1.Filter = SetXml.MemerySet.CH1.Filter;
                LR.LR5000Settings.CH1.PreheatSec = SetXml.MemerySet.CH1.PreheatSec;
                LR.LR5000Settings.CH1.Range = SetXml.MemerySet.CH1.Range;
                //--和报警有关
                LR.LR5000Settings.CH1.Alarm.Enabled = SetXml.MemerySet.CH1.Alarm.Enabled;
                LR.LR5000Settings.CH1.Alarm.HiLimt = SetXml.MemerySet.CH1.Alarm.HiLimt;
                LR.LR5000Settings.CH1.Alarm.LoLimit = SetXml.MemerySet.CH1.Alarm.LoLimit;
                LR.LR5000Settings.CH1.Alarm.Output = SetXml.MemerySet.CH1.Alarm.Output;

                //--和标度变换有关
                LR.LR5000Settings.CH1.Scaling.Enabeled = SetXml.MemerySet.CH1.ScalingSetting.Enabeled;
                LR.LR5000Settings.CH1.Scaling.A = SetXml.MemerySet.CH1.ScalingSetting.A;
                LR.LR5000Settings.CH1.Scaling.B = SetXml.MemerySet.CH1.ScalingSetting.B;
                LR.LR5000Settings.CH1.Scaling.DestinationData1 = SetXml.MemerySet.CH1.ScalingSetting.DestinationData1;
                LR.LR5000Settings.CH1.Scaling.DestinationData2 = SetXml.MemerySet.CH1.ScalingSetting.DestinationData2;
                // The file's DpPoiint, UintString and SettingMethod fields map to DpPoint,
                // Scaling.UnitString and SettingMethod_Example respectively, for both channels and
                // for the SD entries.
                LR.LR5000Settings.CH1.Scaling.DpPoint = SetXml.MemerySet.CH1.ScalingSetting.DpPoiint;
                LR.LR5000Settings.CH1.Scaling.Exp = SetXml.MemerySet.CH1.ScalingSetting.Exp;
                LR.LR5000Settings.CH1.Scaling.SourceData1 = SetXml.MemerySet.CH1.ScalingSetting.SourceData1;
                LR.LR5000Settings.CH1.Scaling.SourceData2 = SetXml.MemerySet.CH1.ScalingSetting.SourceData2;
                LR.LR5000Settings.CH1.Scaling.UnitString = SetXml.MemerySet.CH1.ScalingSetting.UintString;
                LR.LR5000Settings.CH1.Scaling.SettingMethod_Example = SetXml.MemerySet.CH1.ScalingSetting.SettingMethod;
                ///CH1的转换 结束


                ///CH2的转换 开始
                LR.LR5000Settings.CH2.Enabled = SetXml.MemerySet.CH2.Enabled;
                LR.LR5000Settings.CH2._chNumber = 2;
                LR.LR5000Settings.CH2.Filter = SetXml.MemerySet.CH2.Filter;
                LR.LR5000Settings.CH2.PreheatSec = SetXml.MemerySet.CH2.PreheatSec;
                LR.LR5000Settings.CH2.Range = SetXml.MemerySet.CH2.Range;
                //--和报警有关
                LR.LR5000Settings.CH2.Alarm.Enabled = SetXml.MemerySet.CH2.Alarm.Enabled;
                LR.LR5000Settings.CH2.Alarm.HiLimt = SetXml.MemerySet.CH2.Alarm.HiLimt;
                LR.LR5000Settings.CH2.Alarm.LoLimit = SetXml.MemerySet.CH2.Alarm.LoLimit;
                LR.LR5000Settings.CH2.Alarm.Output = SetXml.MemerySet.CH2.Alarm.Output;

                //--和标度变换有关
                LR.LR5000Settings.CH2.Scaling.Enabeled = SetXml.MemerySet.CH2.ScalingSetting.Enabeled;
                LR.LR5000Settings.CH2.Scaling.A = SetXml.MemerySet.CH2.ScalingSetting.A;
                LR.LR5000Settings.CH2.Scaling.B = SetXml.MemerySet.CH2.ScalingSetting.B;
                LR.LR5000Settings.CH2.Scaling.DestinationData1 = SetXml.MemerySet.CH2.ScalingSetting.DestinationData1;
                LR.LR5000Settings.CH2.Scaling.DestinationData2 = SetXml.MemerySet.CH2.ScalingSetting.DestinationData2;
                LR.LR5000Settings.CH2.Scaling.DpPoint = SetXml.MemerySet.CH2.ScalingSetting.DpPoiint;
                LR.LR5000Settings.CH2.Scaling.Exp = SetXml.MemerySet.CH2.ScalingSetting.Exp;
                LR.LR5000Settings.CH2.Scaling.SourceData1 = SetXml.MemerySet.CH2.ScalingSetting.SourceData1;
                LR.LR5000Settings.CH2.Scaling.SourceData2 = SetXml.MemerySet.CH2.ScalingSetting.SourceData2;
                LR.LR5000Settings.CH2.Scaling.UnitString = SetXml.MemerySet.CH2.ScalingSetting.UintString;
                LR.LR5000Settings.CH2.Scaling.SettingMethod_Example = SetXml.MemerySet.CH2.ScalingSetting.SettingMethod;
                ///CH2的转换 结束
            }
            else
            {
                // LR5000Settings is replaced by null, which drops whatever object the caller put
                // there.
                LR.LR5000Settings = null;
            }


            // SD entries are appended to LR.SD_LR5000Settings, so a list that already holds
            // entries keeps them ahead of the file's entries.
            if (SetXml.SDList != null)
            {
                for (int j = 0; j < SetXml.SDList.Count; j++)
                {
                    // Each SD entry gets its own new LR5000Settings with the same field mapping as
                    // the memory set, and the file's list order is kept.
                    ClassLR5000Info.LR5000Settings LRSDList = new ClassLR5000Info.LR5000Settings();
                    LRSDList.AutoDispOff = SetXml.SDList[j].AutoDispOff;
                    LRSDList.CH1_Comment = SetXml.SDList[j].CH1.CHComment;
                    LRSDList.CH2_Comment = SetXml.SDList[j].CH2.CHComment;
                    LRSDList.IntervalSec = SetXml.SDList[j].IntervalSec;
                    LRSDList.ModuleComment = SetXml.SDList[j].ModuleComment;
                    LRSDList.ModuleKind = SetXml.SDList[j].ModuleNum;
                    LRSDList.RecMode = SetXml.SDList[j].RecMode;
                    LRSDList.RecStartMethod = SetXml.SDList[j].RecStartMethod;
                    LRSDList.RecStartTime = SetXml.SDList[j].RecStartTime;
                    LRSDList.RecStopMethod = SetXml.SDList[j].RecStopMethod;
                    LRSDList.RecStopTime = SetXml.SDList[j].RecStopTime;
                    LRSDList.SaveLastData = SetXml.SDList[j].SaveLastData;
                    LRSDList.LR5092_SendComment = SetXml.SDList[j].LR5092_SendComment;

                    ///CH1的转换 开始
                    LRSDList.CH1.Enabled = SetXml.SDList[j].CH1.Enabled;
                    LRSDList.CH1._chNumber = 1;
                    LRSDList.CH1.Filter = SetXml.SDList[j].CH1.Filter;
                    LRSDList.CH1.PreheatSec = SetXml.SDList[j].CH1.PreheatSec;
                    LRSDList.CH1.Range = SetXml.SDList[j].CH1.Range;
                    //--和报警有关
                    LRSDList.CH1.Alarm.Enabled = SetXml.SDList[j].CH1.Alarm.Enabled;
                    LRSDList.CH1.Alarm.HiLimt = SetXml.SDList[j].CH1.Alarm.HiLimt;
                    LRSDList.CH1.Alarm.LoLimit = SetXml.SDList[j].CH1.Alarm.LoLimit;
                    LRSDList.CH1.Alarm.Output = SetXml.SDList[j].CH1.Alarm.Output;

                    //--和标度变换有关
                    LRSDList.CH1.Scaling.Enabeled = SetXml.SDList[j].CH1.ScalingSetting.Enabeled;
                    LRSDList.CH1.Scaling.A = SetXml.SDList[j].CH1.ScalingSetting.A;
                    LRSDList.CH1.Scaling.B = SetXml.SDList[j].CH1.ScalingSetting.B;
                    LRSDList.CH1.Scaling.DestinationData1 = SetXml.SDList[j].CH1.ScalingSetting.DestinationData1;
                    LRSDList.CH1.Scaling.DestinationData2 = SetXml.SDList[j].CH1.ScalingSetting.DestinationData2;
                    LRSDList.CH1.Scaling.DpPoint = SetXml.SDList[j].CH1.ScalingSetting.DpPoiint;
                    LRSDList.CH1.Scaling.Exp = SetXml.SDList[j].CH1.ScalingSetting.Exp;
                    LRSDList.CH1.Scaling.SourceData1 = SetXml.SDList[j].CH1.ScalingSetting.SourceData1;
                    LRSDList.CH1.Scaling.SourceData2 = SetXml.SDList[j].CH1.ScalingSetting.SourceData2;
                    LRSDList.CH1.Scaling.UnitString = SetXml.SDList[j].CH1.ScalingSetting.UintString;
                    LRSDList.CH1.Scaling.SettingMethod_Example = SetXml.SDList[j].CH1.ScalingSetting.SettingMethod;
                    ///CH1的转换 结束


                    ///CH2的转换 开始
                    LRSDList.CH2.Enabled = SetXml.SDList[j].CH2.Enabled;
                    LRSDList.CH2._chNumber = 2;
                    LRSDList.CH2.Filter = SetXml.SDList[j].CH2.Filter;
                    LRSDList.CH2.PreheatSec = SetXml.SDList[j].CH2.PreheatSec;
                    LRSDList.CH2.Range = SetXml.SDList[j].CH2.Range;
                    //--和报警有关
                    LRSDList.CH2.Alarm.Enabled = SetXml.SDList[j].CH2.Alarm.Enabled;
                    LRSDList.CH2.Alarm.HiLimt = SetXml.SDList[j].CH2.Alarm.HiLimt;
                    LRSDList.CH2.Alarm.LoLimit = SetXml.SDList[j].CH2.Alarm.LoLimit;
                    LRSDList.CH2.Alarm.Output = SetXml.SDList[j].CH2.Alarm.Output;

                    //--和标度变换有关
                    LRSDList.CH2.Scaling.Enabeled = SetXml.SDList[j].CH2.ScalingSetting.Enabeled;
                    LRSDList.CH2.Scaling.A = SetXml.SDList[j].CH2.ScalingSetting.A;
                    LRSDList.CH2.Scaling.B = SetXml.SDList[j].CH2.ScalingSetting.B;
                    LRSDList.CH2.Scaling.DestinationData1 = SetXml.SDList[j].CH2.ScalingSetting.DestinationData1;
                    LRSDList.CH2.Scaling.DestinationData2 = SetXml.SDList[j].CH2.ScalingSetting.DestinationData2;
                    LRSDList.CH2.Scaling.DpPoint = SetXml.SDList[j].CH2.ScalingSetting.DpPoiint;
                    LRSDList.CH2.Scaling.Exp = SetXml.SDList[j].CH2.ScalingSetting.Exp;
                    LRSDList.CH2.Scaling.SourceData1 = SetXml.SDList[j].CH2.ScalingSetting.SourceData1;
                    LRSDList.CH2.Scaling.SourceData2 = SetXml.SDList[j].CH2.ScalingSetting.SourceData2;
                    LRSDList.CH2.Scaling.UnitString = SetXml.SDList[j].CH2.ScalingSetting.UintString;
                    LRSDList.CH2.Scaling.SettingMethod_Example = SetXml.SDList[j].CH2.ScalingSetting.SettingMethod;
                    ///CH2的转换 结束
                    LR.SD_LR5000Settings.Add(LRSDList);
                }
            }
            else
            {
                SetXml.SDList = null;
            }
        }
        #endregion


        #region 机器测定管理ComboBox集合


        #region 机器测定管理 本体备考;
        /// <summary>
        /// 本体备考;
        /// </summary>
        public static List<ModuleComment> GetModelKindList()
        {

            // Nine model entries in the same order as the LR5001 to LR5061 fields, each pairing a
            // model code with localized text from rm. ResourceManager.GetString returns null for a
            // key it cannot find, so a missing key gives an entry with null text.
            List<ModuleComment> MCList = new List<ModuleComment>();

            MCList.Add(new ModuleComment(LR500ModelKind.LR5001, rm.GetString("Res_01")));

            MCList.Add(new ModuleComment(LR500ModelKind.LR5011, rm.GetString("Res_11")));
            MCList.Add(new ModuleComment(LR500ModelKind.LR5021, rm.GetString("Res_21")));
            MCList.Add(new ModuleComment(LR500ModelKind.LR5031, rm.GetString("Res_31")));
            MCList.Add(new ModuleComment(LR500ModelKind.LR5041, rm.GetString("Res_41")));
            MCList.Add(new ModuleComment(LR500ModelKind.LR5042, rm.GetString("Res_42")));
            MCList.Add(new ModuleComment(LR500ModelKind.LR5043, rm.GetString("Res_43")));
            MCList.Add(new ModuleComment(LR500ModelKind.LR5051, rm.GetString("Res_51")));
            MCList.Add(new ModuleComment(LR500ModelKind.LR5061, rm.GetString("Res_61")));

            return MCList;
        }
        #endregion

        #region 机器测定管理 自动显示关闭;
        /// <summary>
        /// 自动显示关闭;
        /// </summary>
        public static List<AutoDispOff> GetAutoDispOff()
        {
            // Two choices: true at index 0 and false at index 1.
            List<AutoDispOff> AOList = new List<AutoDispOff>();

            AOList.Add(new AutoDispOff(true, rm.GetString("Res_Auto")));
            AOList.Add(new AutoDispOff(false, rm.GetString("Res_NAuto")));

            return AOList;
        }
        #endregion

        #region 机器测定管理 记录间隔
        /// <summary>
        /// 记录间隔
        /// </summary>
        public static List<Interval> GetRecInterval()
        {
            // Sixteen intervals. Each value is the interval in seconds, and its label is a number
            // plus a localized unit. Example: 300 is labelled 5 plus the minute text, and 86400 is
            // labelled 1 plus the day text.
            List<Interval> IList = new List<Interval>();

            IList.Add(new Interval(1, "1" + rm.GetString("Res_Sec")));
            IList.Add(new Interval(2, "2" + rm.GetString("Res_Sec")));
            IList.Add(new Interval(5, "5" + rm.GetString("Res_Sec")));
            IList.Add(new Interval(10, "10" + rm.GetString("Res_Sec")));
            IList.Add(new Interval(15, "15" + rm.GetString("Res_Sec")));
            IList.Add(new Interval(20, "20" + rm.GetString("Res_Sec")));
            IList.Add(new Interval(30, "30" + rm.GetString("Res_Sec")));
            // From 60 onward, labels switch to minutes: 60 seconds shows as 1 minute, and 3600
            // seconds stays in minutes as 60 rather than becoming hours.
            IList.Add(new Interval(60, "1" + rm.GetString("Res_Min")));
            IList.Add(new Interval(120, "2" + rm.GetString("Res_Min")));
            IList.Add(new Interval(300, "5" + rm.GetString("Res_Min")));
            IList.Add(new Interval(600, "10" + rm.GetString("Res_Min")));
            IList.Add(new Interval(900, "15" + rm.GetString("Res_Min")));
            IList.Add(new Interval(1200, "20" + rm.GetString("Res_Min")));
            IList.Add(new Interval(1800, "30" + rm.GetString("Res_Min")));
            IList.Add(new Interval(3600, "60" + rm.GetString("Res_Min")));
            // Only this list and StrInterval include the one-day value.
            IList.Add(new Interval(86400, "1" + rm.GetString("Res_Day")));

            return IList;
        }
        #endregion

        #region 机器测定管理 记录间隔不带有一天
        /// <summary>
        /// 记录间隔
        /// </summary>
        public static List<Interval> GetRecIntervalNoDay()
        {
            // Holds the same first fifteen entries as GetRecInterval, without the 86400-second day
            // entry.
            List<Interval> IList = new List<Interval>();

            IList.Add(new Interval(1, "1" + rm.GetString("Res_Sec")));
            IList.Add(new Interval(2, "2" + rm.GetString("Res_Sec")));
            IList.Add(new Interval(5, "5" + rm.GetString("Res_Sec")));
            IList.Add(new Interval(10, "10" + rm.GetString("Res_Sec")));
            IList.Add(new Interval(15, "15" + rm.GetString("Res_Sec")));
            IList.Add(new Interval(20, "20" + rm.GetString("Res_Sec")));
            IList.Add(new Interval(30, "30" + rm.GetString("Res_Sec")));
            IList.Add(new Interval(60, "1" + rm.GetString("Res_Min")));
            IList.Add(new Interval(120, "2" + rm.GetString("Res_Min")));
            IList.Add(new Interval(300, "5" + rm.GetString("Res_Min")));
            IList.Add(new Interval(600, "10" + rm.GetString("Res_Min")));
            IList.Add(new Interval(900, "15" + rm.GetString("Res_Min")));
            IList.Add(new Interval(1200, "20" + rm.GetString("Res_Min")));
            IList.Add(new Interval(1800, "30" + rm.GetString("Res_Min")));
            IList.Add(new Interval(3600, "60" + rm.GetString("Res_Min")));

            return IList;
        }
        #endregion

        /// <summary>
        /// Maps interval seconds to the same labels as GetRecInterval, for looking up the text of a
        /// stored IntervalSec. The keys are distinct, so Add never meets a duplicate. A value
        /// outside the sixteen keys, such as 45, has no entry, and indexing with it throws
        /// KeyNotFoundException.
        /// </summary>
        public static Dictionary<int, string> StrInterval()
        {
            Dictionary<int, string> strInterval = new Dictionary<int, string>();
           
            strInterval.Add(1, "1" + rm.GetString("Res_Sec"));
            strInterval.Add(2, "2" + rm.GetString("Res_Sec"));
            strInterval.Add(5, "5" + rm.GetString("Res_Sec"));
            strInterval.Add(10, "10" + rm.GetString("Res_Sec"));
            strInterval.Add(15, "15" + rm.GetString("Res_Sec"));
            strInterval.Add(20, "20" + rm.GetString("Res_Sec"));
            strInterval.Add(30, "30" + rm.GetString("Res_Sec"));
            strInterval.Add(60, "1" + rm.GetString("Res_Min"));
            strInterval.Add(120, "2" + rm.GetString("Res_Min"));
            strInterval.Add(300, "5" + rm.GetString("Res_Min"));
            strInterval.Add(600, "10" + rm.GetString("Res_Min"));
            strInterval.Add(900, "15" + rm.GetString("Res_Min"));
            strInterval.Add(1200, "20" + rm.GetString("Res_Min"));
            strInterval.Add(1800, "30" + rm.GetString("Res_Min"));
            strInterval.Add(3600, "60" + rm.GetString("Res_Min"));
            strInterval.Add(86400, "1" + rm.GetString("Res_Day"));
            return strInterval;
        }

        #region 机器测定管理 记录开始方法
        /// <summary>
        /// 记录开始方法
        /// </summary>
        public static List<RecMethod> GetRecStartMethod()
        {
            // Start-method codes 0, 1 and 2, each equal to its index in the list.
            List<RecMethod> RSMList = new List<RecMethod>();
            RSMList.Add(new RecMethod(0, rm.GetString("Res_str1")));
            RSMList.Add(new RecMethod(1, rm.GetString("Res_str2")));
            RSMList.Add(new RecMethod(2, rm.GetString("Res_str3")));

            return RSMList;
        }
        #endregion

        #region 机器测定管理 记录停止方法
        /// <summary>
        /// 记录停止方法
        /// </summary>
        public static List<RecMethod> GetRecStopMethod()
        {
            // Stop-method codes 0 to 3, each equal to its index in the list.
            List<RecMethod> RSMList = new List<RecMethod>();
            RSMList.Add(new RecMethod(0, rm.GetString("Res_str4")));
            RSMList.Add(new RecMethod(1, rm.GetString("Res_str5")));
            RSMList.Add(new RecMethod(2, rm.GetString("Res_str6")));
            RSMList.Add(new RecMethod(3, rm.GetString("Res_str7")));

            return RSMList;
        }
        #endregion

        #region 机器测定管理 记录模式
        /// <summary>
        /// 记录模式
        /// </summary>
        public static List<RecMode> GetRecMode()
        {
            // Recording-mode codes 0 and 1, each equal to its index in the list.
            List<RecMode> RMList = new List<RecMode>();
            RMList.Add(new RecMode(0, rm.GetString("Res_str8")));
            RMList.Add(new RecMode(1, rm.GetString("Res_str9")));

            return RMList;
        }
        #endregion

        #region  机器测定管理 通道设定
        /// <summary>
        /// 通道设定
        /// </summary>
        public static List<CHIsUse> GetCHIsUse()
        {
            // Channel-use choices: true at index 0, then false.
            List<CHIsUse> CHList = new List<CHIsUse>();
            CHList.Add(new CHIsUse(true, rm.GetString("Res_str10")));
            CHList.Add(new CHIsUse(false, rm.GetString("Res_str11")));

            return CHList;
        }
        #endregion


        #region  机器测定管理 通道设定




        #region 机器测定管理 设置量程
        /// <summary>
        /// 设置量程 LR5021
        /// </summary>
        public static List<MeasuringRange21> GetMeasuringRange21()
        {
            // Two range codes, 0 and 1, with localized labels.
            List<MeasuringRange21> MRList = new List<MeasuringRange21>();

            MRList.Add(new MeasuringRange21(0, rm.GetString("Res_Num8")));
            MRList.Add(new MeasuringRange21(1, rm.GetString("Res_Num9")));

            return MRList;
        }
        #endregion

        #region 机器测定管理 报警输出
        /// <summary>
        /// 报警输出
        /// </summary>
        public static List<AlarmOutput> GetAlarmOutput()
        {
            // Alarm output choices with false first. This is the reverse of GetAutoDispOff and
            // GetCHIsUse, so index 0 means false in this list.
            List<AlarmOutput> AOList = new List<AlarmOutput>();

            AOList.Add(new AlarmOutput(false, rm.GetString("Res_str12")));
            AOList.Add(new AlarmOutput(true, rm.GetString("Res_str13")));

            return AOList;
        }
        #endregion

        #region 机器测定管理 设置量程
        /// <summary>
        /// 设置量程 LR5051
        /// </summary>
        public static List<MeasuringRange21> GetMeasuringRange51()
        {
            // Seven range codes, 0 to 6, reusing the MeasuringRange21 type. Only the labels differ
            // from GetMeasuringRange21, so what a code means depends on which list supplied it.
            List<MeasuringRange21> MRList = new List<MeasuringRange21>();

            MRList.Add(new MeasuringRange21(0, rm.GetString("Res_Num1")));
            MRList.Add(new MeasuringRange21(1, rm.GetString("Res_Num2")));
            MRList.Add(new MeasuringRange21(2, rm.GetString("Res_Num3")));
            MRList.Add(new MeasuringRange21(3, rm.GetString("Res_Num4")));
            MRList.Add(new MeasuringRange21(4, rm.GetString("Res_Num5")));
            MRList.Add(new MeasuringRange21(5, rm.GetString("Res_Num6")));
            MRList.Add(new MeasuringRange21(6, rm.GetString("Res_Num7")));
            return MRList;
        }
        #endregion



        #region 机器测定管理 过滤器LR5051
        /// <summary>
        /// 过滤器LR5051
        /// </summary>
        public static List<Filter51> GetFilter51()
        {
            // true first, then false, with the Res_ON and Res_OFF labels.
            List<Filter51> FList = new List<Filter51>();
            FList.Add(new Filter51(true, rm.GetString("Res_ON")));
            FList.Add(new Filter51(false, rm.GetString("Res_OFF")));

            return FList;
        }
        #endregion

        #region 机器测定管理 过滤器LR5061
        /// <summary>
        /// 过滤器LR5061
        /// </summary>
        public static List<Filter61> GetFilter61()
        {
            // Same values and order as GetFilter51, but with the Res_ONStr and Res_OFFStr labels.
            List<Filter61> FList = new List<Filter61>();
            FList.Add(new Filter61(true, rm.GetString("Res_ONStr")));
            FList.Add(new Filter61(false, rm.GetString("Res_OFFStr")));
            return FList;
        }
        #endregion

        #region 机器测定管理 预热时间
        /// <summary>
        /// 预热时间 LR5011
        /// </summary>
        public static List<WarmupTime> GetWarmupTime()
        {
            // Codes 0 to 7 are positions, not seconds: code 0 is off, code 1 shows 0.5 seconds and
            // code 7 shows 60 seconds. Turning a code into a time therefore needs this table
            // rather than the code itself.
            List<WarmupTime> WList = new List<WarmupTime>();

            WList.Add(new WarmupTime(0, rm.GetString("Res_OFF")));
            WList.Add(new WarmupTime(1, "0.5" + rm.GetString("Res_Sec")));
            WList.Add(new WarmupTime(2, "1" + rm.GetString("Res_Sec")));
            WList.Add(new WarmupTime(3, "2" + rm.GetString("Res_Sec")));
            WList.Add(new WarmupTime(4, "5" + rm.GetString("Res_Sec")));
            WList.Add(new WarmupTime(5, "10" + rm.GetString("Res_Sec")));
            WList.Add(new WarmupTime(6, "30" + rm.GetString("Res_Sec")));
            WList.Add(new WarmupTime(7, "60" + rm.GetString("Res_Sec")));
            return WList;
        }
        #endregion

        #region 机器测定管理 指数
        /// <summary>
        /// 指数
        /// </summary>
        public static List<Exp> GetExp()
        {
            // Power-of-ten exponents paired with their SI prefix symbols, from -12 (p) to 12 (T)
            // in steps of 3. Example: exponent 3 shows k, meaning a factor of 1000, and exponent 0
            // has an empty prefix for the plain unit.
            List<Exp> EList = new List<Exp>();

            EList.Add(new Exp(-12, "p"));
            EList.Add(new Exp(-9, "n"));
            EList.Add(new Exp(-6, "μ"));
            EList.Add(new Exp(-3, "m"));
            EList.Add(new Exp(0, ""));
            EList.Add(new Exp(3, "k"));
            EList.Add(new Exp(6, "M"));
            EList.Add(new Exp(9, "G"));
            EList.Add(new Exp(12, "T"));
            return EList;
        }
        #endregion

        #region 机器测定管理 小数点后数位
        /// <summary>
        /// 小数点后数位
        /// </summary>
        public static List<PointStruct> GetPoint()
        {
            // Values 0 to 3, each labelled with its own digit, so no localized text is needed.
            List<PointStruct> PList = new List<PointStruct>();

            PList.Add(new PointStruct(0, "0"));
            PList.Add(new PointStruct(1, "1"));
            PList.Add(new PointStruct(2, "2"));
            PList.Add(new PointStruct(3, "3"));

            return PList;
        }
        #endregion

        #region 机器测定管理 日期切换时间
        /// <summary>
        /// 日期切换时间
        /// </summary>
        public static List<OneDayHour> GetOneDayHour()
        {
            // Hours 0 to 23, each value equal to its list index and labelled with the localized
            // hour text.
            List<OneDayHour> DList = new List<OneDayHour>();

            DList.Add(new OneDayHour(0, "0" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(1, "1" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(2, "2" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(3, "3" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(4, "4" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(5, "5" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(6, "6" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(7, "7" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(8, "8" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(9, "9" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(10, "10" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(11, "11" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(12, "12" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(13, "13" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(14, "14" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(15, "15" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(16, "16" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(17, "17" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(18, "18" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(19, "19" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(20, "20" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(21, "21" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(22, "22" + rm.GetString("Res_Hour")));
            DList.Add(new OneDayHour(23, "23" + rm.GetString("Res_Hour")));

            return DList;
        }
        #endregion



        #endregion

        #endregion

        #endregion

        /// <summary>
        /// A shared list and a single settings object, created when the class is first used, so
        /// they start empty and non-null.
        /// </summary>
        public static List<ClassLR5000Info.LR5000Settings> LRSettingsList = new List<ClassLR5000Info.LR5000Settings>();
        public static ClassLR5000Info.LR5000Settings LRSettings = new ClassLR5000Info.LR5000Settings();

        /// <summary>
        /// 标识当前是否修改了本体备考或者是本体备考下拉表的选择
        /// </summary>
        public static bool LR5000IsChange = false;
    }
}
