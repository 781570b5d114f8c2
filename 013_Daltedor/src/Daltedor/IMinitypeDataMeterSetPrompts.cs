using System;
using System.Windows.Forms;

namespace Daltedor
{
    /// <summary>The small data meter did not answer.</summary>
    public class IMinitypeDataMeterSetCommunicateError : IPromptWnd
    {
        public IMinitypeDataMeterSetCommunicateError() : base(DialogResult.OK) { }
    }

    /// <summary>Asks whether to save the changed settings before leaving (OK saves).</summary>
    public class IMinitypeDataMeterSetChengedIsSaveWnd : IPromptWnd
    {
        public IMinitypeDataMeterSetChengedIsSaveWnd() : base(DialogResult.OK, DialogResult.Cancel) { }
    }

    /// <summary>A comment holds characters the device can not keep; they are shown under the message.</summary>
    public class IMinitypeDataMeterSetCommentCharacterAdmonition : IPromptWnd
    {
        private Label m_ErrorNewsLabel;

        public IMinitypeDataMeterSetCommentCharacterAdmonition() : base(DialogResult.OK)
        {
            m_ErrorNewsLabel = AddNewsLabel();
        }

        public void ShowErrorNewsString(string strErrorNews)
        {
            m_ErrorNewsLabel.Text = strErrorNews;
        }
    }

    /// <summary>A channel comment holds characters the device can not keep; they are shown under the message.</summary>
    public class MinitypeDataMeterSetCHCharacterAdmonition : IPromptWnd
    {
        private Label m_ErrorNewsLabel;

        public MinitypeDataMeterSetCHCharacterAdmonition() : base(DialogResult.OK)
        {
            m_ErrorNewsLabel = AddNewsLabel();
        }

        public void ShowErrorNewsString(string strErrorNews)
        {
            m_ErrorNewsLabel.Text = strErrorNews;
        }
    }

    /// <summary>The copied settings were pasted.</summary>
    public class IMinitypeDataMeterSetCopySetingEnd : IPromptWnd
    {
        public IMinitypeDataMeterSetCopySetingEnd() : base(DialogResult.OK) { }
    }

    /// <summary>The recorded data of the meter were deleted.</summary>
    public class IMinitypeDataMeterSetDeleteDataEnd : IPromptWnd
    {
        public IMinitypeDataMeterSetDeleteDataEnd() : base(DialogResult.OK) { }
    }

    /// <summary>The meter is recording; OK stops the recording to go on.</summary>
    public class IMinitypeDataMeterSetDeleteDataEquipmentInProcessOfCommunications : IPromptWnd
    {
        public IMinitypeDataMeterSetDeleteDataEquipmentInProcessOfCommunications() : base(DialogResult.OK, DialogResult.Cancel) { }
    }

    /// <summary>Asks whether to delete the recorded data of the meter.</summary>
    public class IMinitypeDataMeterSetDeleteDataIsDelete : IPromptWnd
    {
        public IMinitypeDataMeterSetDeleteDataIsDelete() : base(DialogResult.OK, DialogResult.Cancel) { }
    }

    /// <summary>The opened .conf file is for another model, named in m_ModeNmaeLabel.</summary>
    public class IMinitypeDataMeterSetOpenConfFileError : IPromptWnd
    {
        public Label m_ModeNmaeLabel;

        public IMinitypeDataMeterSetOpenConfFileError() : base(DialogResult.OK)
        {
            m_ModeNmaeLabel = AddNewsLabel();
        }
    }

    /// <summary>A settings file could not be read: the file in the first line, the error in the second.</summary>
    public class IMinitypeDataMeterSetReadXmlOrBinFileError : IPromptWnd
    {
        public Label m_ShowErrorNewsOneLabel;
        public Label m_ShowErrorNewsTwoLabel;

        public IMinitypeDataMeterSetReadXmlOrBinFileError() : base(DialogResult.OK)
        {
            m_ShowErrorNewsOneLabel = AddNewsLabel();
            m_ShowErrorNewsTwoLabel = AddNewsLabel();
        }
    }

    /// <summary>The recording interval does not fit the other settings.</summary>
    public class IMinitypeDataMeterSetRegisterIntervalSelectIsErrorWnd : IPromptWnd
    {
        public IMinitypeDataMeterSetRegisterIntervalSelectIsErrorWnd() : base(DialogResult.OK) { }
    }

    /// <summary>The settings were saved.</summary>
    public class IMinitypeDataMeterSetSaveSetingEnd : IPromptWnd
    {
        public IMinitypeDataMeterSetSaveSetingEnd() : base(DialogResult.OK) { }
    }

    /// <summary>The settings could not be saved; ShowErrorNews shows m_strErrorNews.</summary>
    public class IMinitypeDataMeterSetSaveSetingError : IPromptWnd
    {
        public string m_strErrorNews = "";
        private Label m_ErrorNewsLabel;

        public IMinitypeDataMeterSetSaveSetingError() : base(DialogResult.OK)
        {
            m_ErrorNewsLabel = AddNewsLabel();
        }

        public void ShowErrorNews()
        {
            m_ErrorNewsLabel.Text = m_strErrorNews;
        }
    }

    /// <summary>A scaling value is not a number the device takes.</summary>
    public class IMinitypeDataMeterSetScalingSetingInputError : IPromptWnd
    {
        public IMinitypeDataMeterSetScalingSetingInputError() : base(DialogResult.OK) { }
    }

    /// <summary>The PC clock was sent to the meter.</summary>
    public class IMinitypeDataMeterSetSendMachineryTime : IPromptWnd
    {
        public IMinitypeDataMeterSetSendMachineryTime() : base(DialogResult.OK) { }
    }

    /// <summary>Asks whether to send the settings to the meter.</summary>
    public class IMinitypeDataMeterSetSendSeting : IPromptWnd
    {
        public IMinitypeDataMeterSetSendSeting() : base(DialogResult.OK, DialogResult.Cancel) { }
    }

    /// <summary>The settings were sent to the meter.</summary>
    public class IMinitypeDataMeterSetSendSetingEnd : IPromptWnd
    {
        public IMinitypeDataMeterSetSendSetingEnd() : base(DialogResult.OK) { }
    }

    /// <summary>The recording start or stop time is not right.</summary>
    public class IMinitypeDataMeterSetTimeInputError : IPromptWnd
    {
        public IMinitypeDataMeterSetTimeInputError() : base(DialogResult.OK) { }
    }

    /// <summary>The warm-up time does not fit the recording interval.</summary>
    public class IWarmUpTimeSelectError : IPromptWnd
    {
        public IWarmUpTimeSelectError() : base(DialogResult.OK) { }
    }

    /// <summary>Asks whether to copy the settings shown, for pasting on a meter of the same model.</summary>
    public class IMinitypeDataMeterSetCopySeting : IPromptWnd
    {
        public IMinitypeDataMeterSetCopySeting() : base(DialogResult.OK, DialogResult.Cancel) { }
    }

    /// <summary>Asks whether to paste the copied settings on the meter chosen in the list.</summary>
    public class IMinitypeDataMeterSetCopyEquipmentSet : IPromptWnd
    {
        public IMinitypeDataMeterSetCopyEquipmentSet() : base(DialogResult.OK, DialogResult.Cancel) { }
    }

    /// <summary>Asks whether to take the settings just read from the meter.</summary>
    public class IMinitypeDataMeterSetReadEquipmentSet : IPromptWnd
    {
        public IMinitypeDataMeterSetReadEquipmentSet() : base(DialogResult.OK, DialogResult.Cancel) { }
    }

    /// <summary>The PC had no settings of the meter, so they were read from the meter.</summary>
    public class IMinitypeDataMeterSetAutoReadSeting : IPromptWnd
    {
        public IMinitypeDataMeterSetAutoReadSeting() : base(DialogResult.OK) { }
    }

    /// <summary>The save method used when the records of a meter are read by themselves.</summary>
    public class IMinitypeDataMeterReadSetSaveMethod : IPromptWnd
    {
        public IMinitypeDataMeterReadSetSaveMethod() : base(DialogResult.OK, DialogResult.Cancel) { }
    }
}

