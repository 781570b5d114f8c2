using System;
using System.Windows.Forms;
using Brilavel.LR5000.Lib;

namespace Daltedor
{
    /// <summary>Asks whether to end the program (tray menu).</summary>
    public class IExitAffirmWnd : IPromptWnd
    {
        public IExitAffirmWnd() : base(DialogResult.OK, DialogResult.Cancel) { }
    }

    /// <summary>The program's name and version (tray menu).</summary>
    public class IEditionNewsWnd : IPromptWnd
    {
        public IEditionNewsWnd() : base(DialogResult.OK)
        {
            m_MessageLabel.Text = Application.ProductName + "    " + Tool.GetVersionString(Application.ProductVersion);
        }
    }

    /// <summary>Shows one text of a record list in full (data clear-up screens).</summary>
    public class IClearUpShowMessage : IPromptWnd
    {
        public IClearUpShowMessage(string strMessage) : base(DialogResult.OK)
        {
            m_MessageLabel.Text = strMessage;
        }
    }
}
