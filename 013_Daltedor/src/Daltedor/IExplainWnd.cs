using System;
using System.Drawing;
using System.Resources;
using System.Windows.Forms;

namespace Daltedor
{
    /// <summary>
    /// The plain form of the screens that only explain a step or tell that no device is
    /// attached: a text and, on the screens that lead back, a button to the start screen. The
    /// screens whose text is not in the tree show their own name, as a resource that is not
    /// there shows its key.
    /// </summary>
    public class IExplainWnd : UserControl
    {
        protected GroupBox m_ExplainGroupBox;
        protected Label m_ExplainLabel;
        protected Button m_ReturnButton;

        /// <param name="size">932×70 for the explanation over a screen, 712×404 or 712×474 for
        /// the right part, 932×474 for the whole screen.</param>
        /// <param name="returnText">Text of the return button; null for a screen without one.</param>
        protected IExplainWnd(Size size, string returnText)
        {
            InitializeComponent();
            this.SuspendLayout();
            this.Size = size;
            m_ExplainGroupBox.Size = new Size(size.Width - 2, size.Height - 2);
            m_ExplainLabel.Text = GetType().Name;
            if (returnText == null)
            {
                m_ReturnButton.Visible = false;
            }
            else
            {
                m_ReturnButton.Text = returnText;
                m_ReturnButton.Location = new Point(size.Width - 92, size.Height - 48);
            }
            this.AutoScaleDimensions = new SizeF(6F, 12F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ResumeLayout(false);
        }

        private void ReturnButton_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow(0);
        }

        private void InitializeComponent()
        {
            this.m_ExplainGroupBox = new System.Windows.Forms.GroupBox();
            this.m_ExplainLabel = new System.Windows.Forms.Label();
            this.m_ReturnButton = new System.Windows.Forms.Button();
            this.m_ExplainGroupBox.SuspendLayout();
            this.SuspendLayout();
            // 
            // m_ExplainGroupBox
            // 
            this.m_ExplainGroupBox.Controls.Add(this.m_ReturnButton);
            this.m_ExplainGroupBox.Controls.Add(this.m_ExplainLabel);
            this.m_ExplainGroupBox.Location = new System.Drawing.Point(0, 0);
            this.m_ExplainGroupBox.Name = "m_ExplainGroupBox";
            this.m_ExplainGroupBox.TabIndex = 0;
            this.m_ExplainGroupBox.TabStop = false;
            // 
            // m_ExplainLabel
            // 
            this.m_ExplainLabel.AutoSize = true;
            this.m_ExplainLabel.Location = new System.Drawing.Point(12, 20);
            this.m_ExplainLabel.Name = "m_ExplainLabel";
            this.m_ExplainLabel.TabIndex = 0;
            // 
            // m_ReturnButton
            // 
            this.m_ReturnButton.Name = "m_ReturnButton";
            this.m_ReturnButton.Size = new System.Drawing.Size(85, 40);
            this.m_ReturnButton.TabIndex = 1;
            this.m_ReturnButton.UseVisualStyleBackColor = true;
            this.m_ReturnButton.Click += new System.EventHandler(this.ReturnButton_Click);
            // 
            // IExplainWnd
            // 
            this.Controls.Add(this.m_ExplainGroupBox);
            this.Name = GetType().Name;
            this.m_ExplainGroupBox.ResumeLayout(false);
            this.m_ExplainGroupBox.PerformLayout();
            this.ResumeLayout(false);
        }
    }
}
