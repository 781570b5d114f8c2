using System;
using System.Windows.Forms;

namespace Daltedor
{
    /// <summary>The options were changed: Yes saves them, No puts them back, Cancel stays.</summary>
    public class IOptionSetChangedSavePromptWnd : IPromptWnd
    {
        public IOptionSetChangedSavePromptWnd() : base(DialogResult.Yes, DialogResult.No, DialogResult.Cancel) { }
    }

    /// <summary>The options were saved.</summary>
    public class IOptionSetSaveEnd : IPromptWnd
    {
        public IOptionSetSaveEnd() : base(DialogResult.OK) { }
    }

    /// <summary>The options could not be saved; ShowErrorNews shows m_strErrorNews.</summary>
    public class IOptionSetSaveError : IPromptWnd
    {
        public string m_strErrorNews = "";
        private Label m_ErrorNewsLabel;

        public IOptionSetSaveError() : base(DialogResult.OK)
        {
            m_ErrorNewsLabel = AddNewsLabel();
        }

        public void ShowErrorNews()
        {
            m_ErrorNewsLabel.Text = m_strErrorNews;
        }
    }
}
