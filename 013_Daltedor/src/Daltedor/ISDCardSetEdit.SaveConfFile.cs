/*
 * Saves the data logger's current settings to a .conf file the user picks. The click handler asks
 * for a path, builds a MinitypeDataMeterSetDataStruct and passes it to the LR5092XmlSerializer to
 * write. Most values come from the shared static LR5092CollectorSet.LRSettings, so the file holds
 * whatever those settings hold at click time. The CH1 comment and the record start and stop times
 * come from controls on this form instead.
 */
using System;
using System.Text;
using System.Timers;
using System.Xml.Serialization;
using System.Windows.Forms;
using System.Resources;
using System.Globalization;
using ReadOrWriteConfFile;
namespace Daltedor
{
    public partial class ISDCardSetEdit : System.Windows.Forms.Form
    {
        /// <summary>
        /// Runs when the save button is clicked. If the user cancels the file dialog, it returns
        /// without reading any settings or writing anything.
        /// </summary>
        private void BtnSetSaving_Click(object sender, EventArgs e)
        {
            // The dialog title comes from the form's resource manager, so it follows the loaded
            // resource culture.
            SfdSaveConf.Title = resoMangert.GetString("Res_saveTile");
            // With AddExtension on, a name typed without an extension gets .conf, the extension of
            // the only filter entry.
            SfdSaveConf.AddExtension = true;
            SfdSaveConf.CheckFileExists = false;
            // The dialog does not reject a folder that does not exist. A bad path then fails only
            // when the file is written.
            SfdSaveConf.CheckPathExists = false;
            SfdSaveConf.InitialDirectory = "C:";
            // A filter string is a description and a pattern joined by '|'. This one offers only
            // *.conf files.
            SfdSaveConf.Filter = "Conf files(*.conf)|*.conf";

            if (DialogResult.OK == SfdSaveConf.ShowDialog())
            {
                // The path is read after OK, so it is the final name with any added extension.
                string lstrFileName = SfdSaveConf.FileName;
                // The end dialog opens only when the file was written; an exception thrown while the
                // settings are read ends in the error dialog.
                try
                {
                    // A new struct is built on every click, so no values from an earlier save
                    // carry over.
                    ReadWriteConf.MinitypeDataMeterSetDataStruct ldisdData = new ReadWriteConf.MinitypeDataMeterSetDataStruct();
                    // The edition field is written as the fixed text "100" and is not read from
                    // the settings.
                    ldisdData.EditionNews = "100";
                    // Month and day are written without leading zeros, while hours, minutes and
                    // seconds always have two digits. The invariant culture keeps the Gregorian
                    // calendar and ':' separators whatever the user's locale.
                    ldisdData.FileDate = DateTime.Now.ToString("yyyy-M-d HH:mm:ss", CultureInfo.InvariantCulture);
                    ldisdData.iEquipmentModelName = LR5092.LR5092CollectorSet.LRSettings.ModuleKind;
                    // The serial number is stored as its ToString text.
                    ldisdData.EquipmentSerialNumber = LR5092.LR5092CollectorSet.LRSettings.SerialNumber.ToString();
                    ldisdData.EquipmentMachineGenusComment = LR5092.LR5092CollectorSet.LRSettings.ModuleComment;
                    ldisdData.bSaveElectricPowerSet = LR5092.LR5092CollectorSet.LRSettings.AutoDispOff;
                    // The CH1 comment is taken from the text box, while the CH2 comment below is
                    // read from the settings.
                    ldisdData.CHOneRemark = TxtCH1Comment.Text;
                    ldisdData.bCHOneCHUser = LR5092.LR5092CollectorSet.LRSettings.CH1.Enabled;
                    ldisdData.iCHOneMeterageArea = LR5092.LR5092CollectorSet.LRSettings.CH1.Range;
                    ldisdData.iCHOneWarmUpTime = LR5092.LR5092CollectorSet.LRSettings.CH1.PreheatSec;
                    ldisdData.bCHOneIsUsrScaling = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Enabeled;
                    ldisdData.dCHOneScalingA = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.A;
                    ldisdData.dCHOneScalingB = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.B;
                    ldisdData.iCHOneAssistantUnit = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.Exp;
                    ldisdData.CHOneLetterColumns = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.UnitString;
                    ldisdData.iCHOneRadixPointPlace = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DpPoint;
                    // The scaling DestinationData values go into the OriginalData fields, and
                    // SourceData values (two lines down) go into the ScalingResult fields.
                    ldisdData.dCHOneOriginalDataA = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData1;
                    ldisdData.dCHOneOriginalDataB = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.DestinationData2;
                    ldisdData.dCHOneScalingResultA = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData1;
                    ldisdData.dCHOneScalingResultB = LR5092.LR5092CollectorSet.LRSettings.CH1.Scaling.SourceData2;
                    ldisdData.bCHOneIsUserAlarm = LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Enabled;
                    ldisdData.CHOneUpperLimitValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.HiLimt;
                    ldisdData.CHOneLowerLimitValue = LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.LoLimit;
                    ldisdData.bCHOneAlarmInput = LR5092.LR5092CollectorSet.LRSettings.CH1.Alarm.Output;
                    ldisdData.iCHOneUnit = LR5092.LR5092CollectorSet.LRSettings.CH1.UnitString;
                    // From here the CH2 fields are filled in the same way as CH1, but without a
                    // warm-up time.
                    ldisdData.CHTwoRemark = LR5092.LR5092CollectorSet.LRSettings.CH2_Comment;
                    ldisdData.bCHTwoCHUser = LR5092.LR5092CollectorSet.LRSettings.CH2.Enabled;
                    ldisdData.iCHTwoMeterageArea = LR5092.LR5092CollectorSet.LRSettings.CH2.Range;
                    ldisdData.iCHOTwoUnit = LR5092.LR5092CollectorSet.LRSettings.CH2.UnitString;
                    ldisdData.bCHTwoIsUsrScaling = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Enabeled;
                    ldisdData.dCHTwoScalingA = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.A;
                    ldisdData.dCHTwoScalingB = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.B;
                    ldisdData.iCHTwoAssistantUnit = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.Exp;
                    ldisdData.CHTwoLetterColumns = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.UnitString;
                    ldisdData.iCHTwoRadixPointPlace = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DpPoint;
                    ldisdData.dCHTwoOriginalDataA = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData1;
                    ldisdData.dCHTwoOriginalDataB = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.DestinationData2;
                    ldisdData.dCHTwoScalingResultA = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData1;
                    ldisdData.dCHTwoScalingResultB = LR5092.LR5092CollectorSet.LRSettings.CH2.Scaling.SourceData2;
                    ldisdData.bCHTwoIsUserAlarm = LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Enabled;
                    ldisdData.CHTwoUpperLimitValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.HiLimt;
                    ldisdData.CHTwoLowerLimitValue = LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.LoLimit;
                    ldisdData.bCHTwoAlarmInput = LR5092.LR5092CollectorSet.LRSettings.CH2.Alarm.Output;
                    ldisdData.iRegisterInterval = LR5092.LR5092CollectorSet.LRSettings.IntervalSec;
                    ldisdData.iSaveHour = LR5092.LR5092CollectorSet.LRSettings.SaveHour;
                    ldisdData.iRegisterStartMethod = LR5092.LR5092CollectorSet.LRSettings.RecStartMethod;

                    uint StartTime;
                    // The start time comes from the picker on this form, not from LRSettings.
                    // PublicClass.ToTime turns it into a uint, which is stored as a decimal
                    // string.
                    StartTime = LR5092.PublicClass.ToTime(DtpStartTime.Value);

                    ldisdData.RegisterStartTime = StartTime.ToString();
                    ldisdData.iRegisterStopMethod = LR5092.LR5092CollectorSet.LRSettings.RecStopMethod;
                    // The stop time goes through the same conversion as the start time.
                    ldisdData.RegisterStopTime = LR5092.PublicClass.ToTime(DtpStopTime.Value).ToString();
                    ldisdData.iRegisterMode = LR5092.LR5092CollectorSet.LRSettings.RecMode;

                    // The serializer is generic over the struct type, so the written fields are
                    // those the struct exposes.
                    var Formatter = new LR5092.LR5092XmlSerializer<ReadWriteConf.MinitypeDataMeterSetDataStruct>();
                    // The end dialog opens only when the serializer returns Success.
                    if (LR5092.LR5092Status.Success == Formatter.FormatterSDCardSetData(lstrFileName, ldisdData))
                    {
                        IMinitypeDataMeterSetSaveSetingEnd lDataMeterSetSaveSetingEnd = new IMinitypeDataMeterSetSaveSetingEnd();
                        // The dialog is modal, so the click handler returns only after the user
                        // closes it.
                        lDataMeterSetSaveSetingEnd.ShowDialog();
                    }
                }
                catch
                {
                    //设置文件存储失败！
                    IMinitypeDataMeterSetSaveSetingError lDataMeterSetSaveSetingError = new IMinitypeDataMeterSetSaveSetingError();
                    // The caught exception is discarded. The user sees only this modal error
                    // dialog.
                    lDataMeterSetSaveSetingError.ShowDialog();
                }
            }//end of if (System.Windows.Forms.DialogResult.OK == this.SfdSaveConf.ShowDialog())
        }// end of  void BtnSetSaving_Click(object sender, System.EventArgs e)
    }//end of public class ISDCardSetEdit : Form
}//end of namespace Daltedor
