using System;
using System.Windows.Forms;

namespace Daltedor
{
    /// <summary>The card or the PC already holds the most settings it can keep.</summary>
    public class ISDCardSetAddToMax : IPromptWnd
    {
        public ISDCardSetAddToMax() : base(DialogResult.OK) { }
    }

    /// <summary>The SD card can not be used; the caller writes the message into label5.</summary>
    public class ISDCardUSBError : IPromptWnd
    {
        public Label label5;

        public ISDCardUSBError() : base(DialogResult.OK)
        {
            label5 = m_MessageLabel;
        }
    }
}
