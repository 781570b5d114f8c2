using System;
using System.Drawing;
using System.Windows.Forms;

namespace Daltedor
{
    /// <summary>
    /// The plain form of the program's progress windows: a message, the bar, and a cancel
    /// button where the work may be broken off.
    /// </summary>
    public class IProgressWnd : Form
    {
        protected Label m_MessageLabel;
        protected ProgressBar m_ProgressBar;
        private Button m_CancelButton;

        /// <summary>
        /// Set when the cancel button was pressed.
        /// </summary>
        protected bool m_bIsCancel = false;

        protected IProgressWnd(string strMessage, bool bIsHaveCancel)
        {
            InitializeComponent();
            this.Name = GetType().Name;
            this.Text = Application.ProductName;
            m_MessageLabel.Text = strMessage;
            m_CancelButton.Text = DialogResult.Cancel.ToString();
            m_CancelButton.Visible = bIsHaveCancel;
        }

        private void CancelButton_Click(object sender, EventArgs e)
        {
            m_bIsCancel = true;
            this.DialogResult = DialogResult.Cancel;
        }

        private void InitializeComponent()
        {
            this.m_MessageLabel = new System.Windows.Forms.Label();
            this.m_ProgressBar = new System.Windows.Forms.ProgressBar();
            this.m_CancelButton = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // m_MessageLabel
            // 
            this.m_MessageLabel.Location = new System.Drawing.Point(12, 12);
            this.m_MessageLabel.Name = "m_MessageLabel";
            this.m_MessageLabel.Size = new System.Drawing.Size(360, 40);
            this.m_MessageLabel.TabIndex = 0;
            // 
            // m_ProgressBar
            // 
            this.m_ProgressBar.Location = new System.Drawing.Point(12, 56);
            this.m_ProgressBar.Name = "m_ProgressBar";
            this.m_ProgressBar.Size = new System.Drawing.Size(360, 20);
            this.m_ProgressBar.TabIndex = 1;
            // 
            // m_CancelButton
            // 
            this.m_CancelButton.Location = new System.Drawing.Point(287, 84);
            this.m_CancelButton.Name = "m_CancelButton";
            this.m_CancelButton.Size = new System.Drawing.Size(85, 28);
            this.m_CancelButton.TabIndex = 2;
            this.m_CancelButton.Click += new System.EventHandler(this.CancelButton_Click);
            // 
            // IProgressWnd
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(384, 120);
            this.ControlBox = false;
            this.Controls.Add(this.m_MessageLabel);
            this.Controls.Add(this.m_ProgressBar);
            this.Controls.Add(this.m_CancelButton);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.ResumeLayout(false);
        }
    }

    /// <summary>
    /// The progress of a data clear-up job, shown as soon as it is made; ProgressStep moves the
    /// bar on and tells whether the user broke the job off.
    /// </summary>
    public class ClearUpProgressBar : IProgressWnd
    {
        public ClearUpProgressBar(int iMaximum, string strMessage, bool bIsHaveCancel) : base(strMessage, bIsHaveCancel)
        {
            m_ProgressBar.Maximum = iMaximum;
            this.TopMost = true;
            this.Show();
            this.Refresh();
        }

        public bool ProgressStep(int iStep)
        {
            m_ProgressBar.Value = Math.Min(m_ProgressBar.Maximum, m_ProgressBar.Value + iStep);
            this.Refresh();
            return m_bIsCancel;
        }
    }

    /// <summary>
    /// The progress of reading the data collector's settings; SetProgress may be called from
    /// another thread and closes the window when the bar is full.
    /// </summary>
    public class IDataCollectorSetProgress : IProgressWnd
    {
        private delegate void SetProgressDelegate(int iMaximum, int iValue);

        public IDataCollectorSetProgress() : base("", false)
        {
            m_MessageLabel.Text = GetType().Name;
        }

        public void SetProgress(int iMaximum, int iValue)
        {
            if (!this.IsHandleCreated)
            {
                return;
            }
            if (this.InvokeRequired)
            {
                this.Invoke(new SetProgressDelegate(SetProgress), iMaximum, iValue);
                return;
            }
            m_ProgressBar.Maximum = iMaximum;
            m_ProgressBar.Value = Math.Min(iMaximum, iValue);
            if (iValue >= iMaximum)
            {
                this.Close();
            }
        }
    }
}
