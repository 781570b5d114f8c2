using System;
using System.Windows.Forms;

namespace Daltedor
{
    /// <summary>Asks whether to delete the chosen settings.</summary>
    public class IDataCollectorSetDel : IPromptWnd
    {
        public IDataCollectorSetDel() : base(DialogResult.OK, DialogResult.Cancel) { }
    }

    /// <summary>Sending to the data collector failed.</summary>
    public class IDataCollectorSetError : IPromptWnd
    {
        public IDataCollectorSetError() : base(DialogResult.OK) { }
    }

    /// <summary>The collector settings were changed: OK sends them, No leaves without sending, Cancel stays.</summary>
    public class IDataCollectorSetIsSave : IPromptWnd
    {
        public IDataCollectorSetIsSave() : base(DialogResult.OK, DialogResult.No, DialogResult.Cancel) { }
    }

    /// <summary>No small data meter settings of the model (shown under the message) to consult.</summary>
    public class IDataCollectorSetNotHaveMimi : IPromptWnd
    {
        public IDataCollectorSetNotHaveMimi(string strModelName) : base(DialogResult.OK)
        {
            AddNewsLabel().Text = strModelName;
        }
    }

    /// <summary>Asks whether to send: 0 the collector settings, 1 all settings with the SD card sets.</summary>
    public class IDataCollectorSetSendMsg : IPromptWnd
    {
        public IDataCollectorSetSendMsg(int iSendKind) : base(DialogResult.OK, DialogResult.Cancel)
        {
            m_MessageLabel.Text = GetType().Name + iSendKind.ToString();
        }
    }

    /// <summary>The settings were sent to the data collector.</summary>
    public class IDataCollectorSetSendOK : IPromptWnd
    {
        public IDataCollectorSetSendOK() : base(DialogResult.OK) { }
    }

    /// <summary>The PC clock was sent to the data collector.</summary>
    public class IDataCollectorSetSendTime : IPromptWnd
    {
        public IDataCollectorSetSendTime() : base(DialogResult.OK) { }
    }
}
