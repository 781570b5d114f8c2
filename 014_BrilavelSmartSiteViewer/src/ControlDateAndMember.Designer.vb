<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlDateAndMember
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelMember1 = New System.Windows.Forms.Label
        Me.PanelMember1 = New System.Windows.Forms.Panel
        Me.ComboMember1 = New System.Windows.Forms.ComboBox
        Me.PanelMember2 = New System.Windows.Forms.Panel
        Me.ComboMember2 = New System.Windows.Forms.ComboBox
        Me.LabelMember2 = New System.Windows.Forms.Label
        Me.PanelAB = New System.Windows.Forms.Panel
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.LabelSpanAB = New System.Windows.Forms.Label
        Me.PanelSpan = New System.Windows.Forms.Panel
        Me.ControlSelectDateSpan1 = New Brilavel.SmartSiteViewer.ControlSelectDateSpan
        Me.PanelMember1.SuspendLayout()
        Me.PanelMember2.SuspendLayout()
        Me.PanelAB.SuspendLayout()
        Me.PanelSpan.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelMember1
        '
        Me.LabelMember1.Location = New System.Drawing.Point(2, 2)
        Me.LabelMember1.Name = "LabelMember1"
        Me.LabelMember1.Size = New System.Drawing.Size(105, 32)
        Me.LabelMember1.TabIndex = 0
        Me.LabelMember1.Text = "計算する測定項目"
        Me.LabelMember1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelMember1
        '
        Me.PanelMember1.Controls.Add(Me.ComboMember1)
        Me.PanelMember1.Controls.Add(Me.LabelMember1)
        Me.PanelMember1.Location = New System.Drawing.Point(0, 0)
        Me.PanelMember1.Name = "PanelMember1"
        Me.PanelMember1.Size = New System.Drawing.Size(450, 36)
        Me.PanelMember1.TabIndex = 0
        '
        'ComboMember1
        '
        Me.ComboMember1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboMember1.FormattingEnabled = True
        Me.ComboMember1.Location = New System.Drawing.Point(123, 9)
        Me.ComboMember1.Name = "ComboMember1"
        Me.ComboMember1.Size = New System.Drawing.Size(324, 20)
        Me.ComboMember1.TabIndex = 1
        '
        'PanelMember2
        '
        Me.PanelMember2.Controls.Add(Me.ComboMember2)
        Me.PanelMember2.Controls.Add(Me.LabelMember2)
        Me.PanelMember2.Location = New System.Drawing.Point(0, 36)
        Me.PanelMember2.Name = "PanelMember2"
        Me.PanelMember2.Size = New System.Drawing.Size(450, 36)
        Me.PanelMember2.TabIndex = 1
        '
        'ComboMember2
        '
        Me.ComboMember2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboMember2.FormattingEnabled = True
        Me.ComboMember2.Location = New System.Drawing.Point(123, 9)
        Me.ComboMember2.Name = "ComboMember2"
        Me.ComboMember2.Size = New System.Drawing.Size(324, 20)
        Me.ComboMember2.TabIndex = 1
        '
        'LabelMember2
        '
        Me.LabelMember2.Location = New System.Drawing.Point(2, 2)
        Me.LabelMember2.Name = "LabelMember2"
        Me.LabelMember2.Size = New System.Drawing.Size(105, 32)
        Me.LabelMember2.TabIndex = 0
        Me.LabelMember2.Text = "計算する測定項目"
        Me.LabelMember2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelAB
        '
        Me.PanelAB.Controls.Add(Me.CheckBox1)
        Me.PanelAB.Controls.Add(Me.LabelSpanAB)
        Me.PanelAB.Location = New System.Drawing.Point(0, 72)
        Me.PanelAB.Name = "PanelAB"
        Me.PanelAB.Size = New System.Drawing.Size(450, 36)
        Me.PanelAB.TabIndex = 2
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(123, 11)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(123, 16)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.Text = "ABカーソル間を計算"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'LabelSpanAB
        '
        Me.LabelSpanAB.Location = New System.Drawing.Point(2, 2)
        Me.LabelSpanAB.Name = "LabelSpanAB"
        Me.LabelSpanAB.Size = New System.Drawing.Size(105, 32)
        Me.LabelSpanAB.TabIndex = 0
        Me.LabelSpanAB.Text = "計算する期間"
        Me.LabelSpanAB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelSpan
        '
        Me.PanelSpan.Controls.Add(Me.ControlSelectDateSpan1)
        Me.PanelSpan.Location = New System.Drawing.Point(0, 108)
        Me.PanelSpan.Name = "PanelSpan"
        Me.PanelSpan.Size = New System.Drawing.Size(509, 60)
        Me.PanelSpan.TabIndex = 3
        '
        'ControlSelectDateSpan1
        '
        Me.ControlSelectDateSpan1.Location = New System.Drawing.Point(0, 0)
        Me.ControlSelectDateSpan1.Name = "ControlSelectDateSpan1"
        Me.ControlSelectDateSpan1.Size = New System.Drawing.Size(507, 52)
        Me.ControlSelectDateSpan1.SpanText = "計算する期間"
        Me.ControlSelectDateSpan1.TabIndex = 0
        '
        'ControlDateAndMember
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelSpan)
        Me.Controls.Add(Me.PanelAB)
        Me.Controls.Add(Me.PanelMember2)
        Me.Controls.Add(Me.PanelMember1)
        Me.Name = "ControlDateAndMember"
        Me.Size = New System.Drawing.Size(510, 170)
        Me.PanelMember1.ResumeLayout(False)
        Me.PanelMember2.ResumeLayout(False)
        Me.PanelAB.ResumeLayout(False)
        Me.PanelAB.PerformLayout()
        Me.PanelSpan.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents LabelMember1 As System.Windows.Forms.Label
    Private WithEvents LabelMember2 As System.Windows.Forms.Label
    Private WithEvents LabelSpanAB As System.Windows.Forms.Label
    Private WithEvents PanelMember1 As System.Windows.Forms.Panel
    Private WithEvents PanelMember2 As System.Windows.Forms.Panel
    Private WithEvents PanelAB As System.Windows.Forms.Panel
    Private WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Private WithEvents PanelSpan As System.Windows.Forms.Panel
    Friend WithEvents ComboMember1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboMember2 As System.Windows.Forms.ComboBox
    Friend WithEvents ControlSelectDateSpan1 As Brilavel.SmartSiteViewer.ControlSelectDateSpan

End Class
