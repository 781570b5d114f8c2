/*
 * Reads LR5000 settings through an LR5092 device asynchronously. Receive_LR5092_LR5000Setting
 * resets the list and flags and starts the transfer, and the callback parses each delivered packet
 * into an LR5000Settings object using the stored module kind.
 */
namespace SerialCommunication
{
    using Brilavel.LR5000;
    using Brilavel.LR5000.Comm;

    internal partial class SerialCommunicationClass
    {
        public bool Receive_LR5092_LR5000Setting(string SerialNumber, int a_SettingNumber, int a_moduleKind)
        {
            int result = 0;
            if (!int.TryParse(SerialNumber, out result))
            {
                return false;
            }
            this.Receive_LR5092_LR5000Setting_Cancel = false;
            this.Receive_LR5092_LR5000Setting_List.Clear();
            // The module kind is kept in a field because the callback needs it to parse each
            // packet, while the request itself receives only the setting number.
            this.Receive_LR5092_LR5000Setting_ModuleKind = a_moduleKind;
            ClassLR5000Info.LR5000Settings setting = new ClassLR5000Info.LR5000Settings();
            // Unlike the other asynchronous reads, no cancel function is passed here.
            this.CommStatus = this.CommManager.Recv_LR5092_LR5000Setting(result, a_SettingNumber, ref setting, false, new ClassCommManager.Delegate_CommCompleted(this.Receive_LR5092_LR5000Setting_CallBack));
            this.Receive_LR5092_LR5000Setting_IsReading = this.CommStatus == ClassCommManager.CommStatus.OK;
            return this.Receive_LR5092_LR5000Setting_IsReading;
        }

        /// <summary>
        /// OK and NG both append any parsed settings, and only OK ends the read. Any other status
        /// stops reading, sets the cancel flag and empties the list, so a partial result is not
        /// left behind as if complete.
        /// </summary>
        public void Receive_LR5092_LR5000Setting_CallBack(ClassCommManager.CommStatus status, object args)
        {
            this.Receive_LR5092_LR5000Setting_LastCommStatus = status;
            if ((status == ClassCommManager.CommStatus.OK) || (status == ClassCommManager.CommStatus.NG))
            {
                if (args != null)
                {
                    ClassLR5000Info.LR5000Settings settings = new ClassLR5000Info.LR5000Settings();
                    settings = (ClassLR5000Info.LR5000Settings) this.CommManager.AnalyzeLR5000SettingQuery(args, this.Receive_LR5092_LR5000Setting_ModuleKind, ref this.CommStatus);
                    this.Receive_LR5092_LR5000Setting_List.Add(settings);
                }
                if (status == ClassCommManager.CommStatus.OK)
                {
                    this.Receive_LR5092_LR5000Setting_IsReading = false;
                }
            }
            else
            {
                this.Receive_LR5092_LR5000Setting_IsReading = false;
                this.Receive_LR5092_LR5000Setting_Cancel = true;
                this.Receive_LR5092_LR5000Setting_List.Clear();
            }
        }
    }
}
