using System;
using System.Drawing;
using System.Windows.Forms;

namespace Daltedor
{
    /// <summary>
    /// The plain form of the program's small message and confirm dialogs: a message and one
    /// button for each DialogResult that the callers test. The dialogs whose message text is not
    /// in the tree show their own name, as a resource that is not there shows its key.
    /// </summary>
    public class IPromptWnd : Form
    {
        protected Label m_MessageLabel;
        private FlowLayoutPanel m_ButtonPanel;

        protected IPromptWnd(params DialogResult[] buttons)
        {
            InitializeComponent();
            this.Name = GetType().Name;
            this.Text = Application.ProductName;
            m_MessageLabel.Text = GetType().Name;
            // The buttons are laid out from the right, so the first one given stands rightmost.
            for (int i = buttons.Length - 1; i >= 0; i--)
            {
                Button button = new Button();
                button.Text = buttons[i].ToString();
                button.DialogResult = buttons[i];
                button.Size = new Size(85, 28);
                m_ButtonPanel.Controls.Add(button);
                if (buttons[i] == DialogResult.OK || buttons[i] == DialogResult.Yes)
                {
                    this.AcceptButton = button;
                }
                if (buttons[i] == DialogResult.Cancel || buttons.Length == 1)
                {
                    this.CancelButton = button;
                }
            }
        }

        /// <summary>
        /// A further line under the message, for the text the caller fills in.
        /// </summary>
        protected Label AddNewsLabel()
        {
            Label label = new Label();
            label.Dock = DockStyle.Top;
            label.AutoSize = false;
            label.Size = new Size(360, 36);
            this.Controls.Add(label);
            label.BringToFront();
            this.Height += label.Height;
            return label;
        }

        private void InitializeComponent()
        {
            this.m_MessageLabel = new System.Windows.Forms.Label();
            this.m_ButtonPanel = new System.Windows.Forms.FlowLayoutPanel();
            this.SuspendLayout();
            // 
            // m_MessageLabel
            // 
            this.m_MessageLabel.Dock = System.Windows.Forms.DockStyle.Top;
            this.m_MessageLabel.Name = "m_MessageLabel";
            this.m_MessageLabel.Padding = new System.Windows.Forms.Padding(12, 12, 12, 0);
            this.m_MessageLabel.Size = new System.Drawing.Size(384, 60);
            this.m_MessageLabel.TabIndex = 0;
            // 
            // m_ButtonPanel
            // 
            this.m_ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.m_ButtonPanel.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            this.m_ButtonPanel.Name = "m_ButtonPanel";
            this.m_ButtonPanel.Padding = new System.Windows.Forms.Padding(6);
            this.m_ButtonPanel.Size = new System.Drawing.Size(384, 44);
            this.m_ButtonPanel.TabIndex = 1;
            // 
            // IPromptWnd
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(384, 112);
            this.Controls.Add(this.m_ButtonPanel);
            this.Controls.Add(this.m_MessageLabel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.ResumeLayout(false);
        }
    }
}
