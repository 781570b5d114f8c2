/*
 * Converts date text to DateTime, and enables the paste-settings button only when copied equipment
 * settings match the currently selected model name.
 */
using System;
using System.Windows.Forms;
namespace Daltedor
{
    public partial class IMinitypeDataMeterSet : System.Windows.Forms.UserControl
    {
        /// <summary>
        /// 将字符串转换还为DateTime
        /// </summary>
        public DateTime StringTransformDateTime(string strTime)
        {
            // Parses with the current culture; unparseable text throws FormatException, while null
            // yields DateTime.MinValue.
            return Convert.ToDateTime(strTime);
        }

        /// <summary>
        /// 复制设备设置与当前选择设备种类是否同源
        /// </summary>
        private void CopyEquipmentSetIsAndCurrentSelectEquipmentHomology()
        {
            // If nothing has been copied, the button's Enabled state is left as it was.
            if (m_bIsCopy)
            {
                // CompareTo returns 0 only for names that compare equal under a culture-sensitive
                // comparison.
                if (DataStructFile.DataStruct.MinitypeDataMeterSetCopyEquipmentSetDataStruct.m_strCopyEquipmentSetModelName.CompareTo(DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName) == 0)
                {
                    m_MinitypeDataMeterSetAffixSetingButton.Enabled = true;
                }
                else
                {
                    m_MinitypeDataMeterSetAffixSetingButton.Enabled = false;
                }
            }
        }
    }
}
