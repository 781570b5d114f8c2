<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogReport
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabGeneral = New System.Windows.Forms.TabPage
        Me.LabelRecFile = New System.Windows.Forms.Label
        Me.TextRecFile = New System.Windows.Forms.TextBox
        Me.ButtonRecFile = New System.Windows.Forms.Button
        Me.GroupTiming = New System.Windows.Forms.GroupBox
        Me.RadioInterval = New System.Windows.Forms.RadioButton
        Me.NumHour = New System.Windows.Forms.NumericUpDown
        Me.LabelHour = New System.Windows.Forms.Label
        Me.NumMinute = New System.Windows.Forms.NumericUpDown
        Me.LabelMinute = New System.Windows.Forms.Label
        Me.RadioTime = New System.Windows.Forms.RadioButton
        Me.TextTime = New System.Windows.Forms.TextBox
        Me.GroupDate = New System.Windows.Forms.GroupBox
        Me.LabelMakeStart = New System.Windows.Forms.Label
        Me.DateStart = New System.Windows.Forms.DateTimePicker
        Me.LabelDataStart = New System.Windows.Forms.Label
        Me.LabelMakeStop = New System.Windows.Forms.Label
        Me.DateStop = New System.Windows.Forms.DateTimePicker
        Me.LabelDataStop = New System.Windows.Forms.Label
        Me.GroupMail = New System.Windows.Forms.GroupBox
        Me.CheckMailSend = New System.Windows.Forms.CheckBox
        Me.ButtonMailRef = New System.Windows.Forms.Button
        Me.LabelMailEx = New System.Windows.Forms.Label
        Me.LabelReportEx = New System.Windows.Forms.Label
        Me.TabExtend = New System.Windows.Forms.TabPage
        Me.CheckCSV = New System.Windows.Forms.CheckBox
        Me.LabelCSV1 = New System.Windows.Forms.Label
        Me.LabelCSV2 = New System.Windows.Forms.Label
        Me.CheckContain = New System.Windows.Forms.CheckBox
        Me.LabelContain = New System.Windows.Forms.Label
        Me.LabelMessage = New System.Windows.Forms.Label
        Me.ListMessage = New System.Windows.Forms.ListBox
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabGeneral.SuspendLayout()
        Me.GroupTiming.SuspendLayout()
        Me.GroupDate.SuspendLayout()
        Me.GroupMail.SuspendLayout()
        Me.TabExtend.SuspendLayout()
        CType(Me.NumHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumMinute, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabGeneral)
        Me.TabControl1.Controls.Add(Me.TabExtend)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Size = New System.Drawing.Size(560, 470)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.TabIndex = 0
        '
        'TabGeneral
        '
        Me.TabGeneral.Controls.Add(Me.LabelRecFile)
        Me.TabGeneral.Controls.Add(Me.TextRecFile)
        Me.TabGeneral.Controls.Add(Me.ButtonRecFile)
        Me.TabGeneral.Controls.Add(Me.GroupTiming)
        Me.TabGeneral.Controls.Add(Me.GroupDate)
        Me.TabGeneral.Controls.Add(Me.GroupMail)
        Me.TabGeneral.Controls.Add(Me.LabelReportEx)
        Me.TabGeneral.Size = New System.Drawing.Size(552, 444)
        Me.TabGeneral.UseVisualStyleBackColor = True
        Me.TabGeneral.Name = "TabGeneral"
        Me.TabGeneral.TabIndex = 1
        '
        'LabelRecFile
        '
        Me.LabelRecFile.AutoSize = True
        Me.LabelRecFile.Location = New System.Drawing.Point(12, 18)
        Me.LabelRecFile.Name = "LabelRecFile"
        Me.LabelRecFile.TabIndex = 2
        '
        'TextRecFile
        '
        Me.TextRecFile.Location = New System.Drawing.Point(120, 15)
        Me.TextRecFile.Size = New System.Drawing.Size(330, 19)
        Me.TextRecFile.ReadOnly = True
        Me.TextRecFile.Name = "TextRecFile"
        Me.TextRecFile.TabIndex = 3
        '
        'ButtonRecFile
        '
        Me.ButtonRecFile.Location = New System.Drawing.Point(458, 13)
        Me.ButtonRecFile.Size = New System.Drawing.Size(80, 23)
        Me.ButtonRecFile.UseVisualStyleBackColor = True
        Me.ButtonRecFile.Name = "ButtonRecFile"
        Me.ButtonRecFile.TabIndex = 4
        '
        'GroupTiming
        '
        Me.GroupTiming.Controls.Add(Me.RadioInterval)
        Me.GroupTiming.Controls.Add(Me.NumHour)
        Me.GroupTiming.Controls.Add(Me.LabelHour)
        Me.GroupTiming.Controls.Add(Me.NumMinute)
        Me.GroupTiming.Controls.Add(Me.LabelMinute)
        Me.GroupTiming.Controls.Add(Me.RadioTime)
        Me.GroupTiming.Controls.Add(Me.TextTime)
        Me.GroupTiming.Location = New System.Drawing.Point(12, 48)
        Me.GroupTiming.Size = New System.Drawing.Size(526, 112)
        Me.GroupTiming.Name = "GroupTiming"
        Me.GroupTiming.TabIndex = 5
        '
        'RadioInterval
        '
        Me.RadioInterval.AutoSize = True
        Me.RadioInterval.Location = New System.Drawing.Point(15, 24)
        Me.RadioInterval.Name = "RadioInterval"
        Me.RadioInterval.TabIndex = 6
        '
        'NumHour
        '
        Me.NumHour.Location = New System.Drawing.Point(190, 22)
        Me.NumHour.Size = New System.Drawing.Size(50, 19)
        Me.NumHour.Maximum = 24
        Me.NumHour.Name = "NumHour"
        Me.NumHour.TabIndex = 7
        '
        'LabelHour
        '
        Me.LabelHour.AutoSize = True
        Me.LabelHour.Location = New System.Drawing.Point(245, 26)
        Me.LabelHour.Name = "LabelHour"
        Me.LabelHour.TabIndex = 8
        '
        'NumMinute
        '
        Me.NumMinute.Location = New System.Drawing.Point(320, 22)
        Me.NumMinute.Size = New System.Drawing.Size(50, 19)
        Me.NumMinute.Maximum = 59
        Me.NumMinute.Name = "NumMinute"
        Me.NumMinute.TabIndex = 9
        '
        'LabelMinute
        '
        Me.LabelMinute.AutoSize = True
        Me.LabelMinute.Location = New System.Drawing.Point(375, 26)
        Me.LabelMinute.Name = "LabelMinute"
        Me.LabelMinute.TabIndex = 10
        '
        'RadioTime
        '
        Me.RadioTime.AutoSize = True
        Me.RadioTime.Location = New System.Drawing.Point(15, 60)
        Me.RadioTime.Name = "RadioTime"
        Me.RadioTime.TabIndex = 11
        '
        'TextTime
        '
        Me.TextTime.Location = New System.Drawing.Point(190, 58)
        Me.TextTime.Size = New System.Drawing.Size(320, 19)
        Me.TextTime.Name = "TextTime"
        Me.TextTime.TabIndex = 12
        '
        'GroupDate
        '
        Me.GroupDate.Controls.Add(Me.LabelMakeStart)
        Me.GroupDate.Controls.Add(Me.DateStart)
        Me.GroupDate.Controls.Add(Me.LabelDataStart)
        Me.GroupDate.Controls.Add(Me.LabelMakeStop)
        Me.GroupDate.Controls.Add(Me.DateStop)
        Me.GroupDate.Controls.Add(Me.LabelDataStop)
        Me.GroupDate.Location = New System.Drawing.Point(12, 48)
        Me.GroupDate.Size = New System.Drawing.Size(526, 112)
        Me.GroupDate.Name = "GroupDate"
        Me.GroupDate.TabIndex = 13
        '
        'LabelMakeStart
        '
        Me.LabelMakeStart.AutoSize = True
        Me.LabelMakeStart.Location = New System.Drawing.Point(15, 26)
        Me.LabelMakeStart.Name = "LabelMakeStart"
        Me.LabelMakeStart.TabIndex = 14
        '
        'DateStart
        '
        Me.DateStart.Location = New System.Drawing.Point(150, 22)
        Me.DateStart.Size = New System.Drawing.Size(130, 19)
        Me.DateStart.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateStart.Name = "DateStart"
        Me.DateStart.TabIndex = 15
        '
        'LabelDataStart
        '
        Me.LabelDataStart.AutoSize = True
        Me.LabelDataStart.Location = New System.Drawing.Point(300, 26)
        Me.LabelDataStart.Name = "LabelDataStart"
        Me.LabelDataStart.TabIndex = 16
        '
        'LabelMakeStop
        '
        Me.LabelMakeStop.AutoSize = True
        Me.LabelMakeStop.Location = New System.Drawing.Point(15, 62)
        Me.LabelMakeStop.Name = "LabelMakeStop"
        Me.LabelMakeStop.TabIndex = 17
        '
        'DateStop
        '
        Me.DateStop.Location = New System.Drawing.Point(150, 58)
        Me.DateStop.Size = New System.Drawing.Size(130, 19)
        Me.DateStop.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateStop.Name = "DateStop"
        Me.DateStop.TabIndex = 18
        '
        'LabelDataStop
        '
        Me.LabelDataStop.AutoSize = True
        Me.LabelDataStop.Location = New System.Drawing.Point(300, 62)
        Me.LabelDataStop.Name = "LabelDataStop"
        Me.LabelDataStop.TabIndex = 19
        '
        'GroupMail
        '
        Me.GroupMail.Controls.Add(Me.CheckMailSend)
        Me.GroupMail.Controls.Add(Me.ButtonMailRef)
        Me.GroupMail.Controls.Add(Me.LabelMailEx)
        Me.GroupMail.Location = New System.Drawing.Point(12, 170)
        Me.GroupMail.Size = New System.Drawing.Size(526, 80)
        Me.GroupMail.Name = "GroupMail"
        Me.GroupMail.TabIndex = 20
        '
        'CheckMailSend
        '
        Me.CheckMailSend.AutoSize = True
        Me.CheckMailSend.Location = New System.Drawing.Point(15, 22)
        Me.CheckMailSend.Name = "CheckMailSend"
        Me.CheckMailSend.TabIndex = 21
        '
        'ButtonMailRef
        '
        Me.ButtonMailRef.Location = New System.Drawing.Point(430, 18)
        Me.ButtonMailRef.Size = New System.Drawing.Size(80, 23)
        Me.ButtonMailRef.UseVisualStyleBackColor = True
        Me.ButtonMailRef.Name = "ButtonMailRef"
        Me.ButtonMailRef.TabIndex = 22
        '
        'LabelMailEx
        '
        Me.LabelMailEx.AutoSize = True
        Me.LabelMailEx.Location = New System.Drawing.Point(32, 50)
        Me.LabelMailEx.Name = "LabelMailEx"
        Me.LabelMailEx.TabIndex = 23
        '
        'LabelReportEx
        '
        Me.LabelReportEx.AutoSize = True
        Me.LabelReportEx.Location = New System.Drawing.Point(12, 262)
        Me.LabelReportEx.Name = "LabelReportEx"
        Me.LabelReportEx.TabIndex = 24
        '
        'TabExtend
        '
        Me.TabExtend.Controls.Add(Me.CheckCSV)
        Me.TabExtend.Controls.Add(Me.LabelCSV1)
        Me.TabExtend.Controls.Add(Me.LabelCSV2)
        Me.TabExtend.Controls.Add(Me.CheckContain)
        Me.TabExtend.Controls.Add(Me.LabelContain)
        Me.TabExtend.Size = New System.Drawing.Size(552, 444)
        Me.TabExtend.UseVisualStyleBackColor = True
        Me.TabExtend.Name = "TabExtend"
        Me.TabExtend.TabIndex = 25
        '
        'CheckCSV
        '
        Me.CheckCSV.AutoSize = True
        Me.CheckCSV.Location = New System.Drawing.Point(15, 18)
        Me.CheckCSV.Name = "CheckCSV"
        Me.CheckCSV.TabIndex = 26
        '
        'LabelCSV1
        '
        Me.LabelCSV1.AutoSize = True
        Me.LabelCSV1.Location = New System.Drawing.Point(35, 42)
        Me.LabelCSV1.Name = "LabelCSV1"
        Me.LabelCSV1.TabIndex = 27
        '
        'LabelCSV2
        '
        Me.LabelCSV2.AutoSize = True
        Me.LabelCSV2.Location = New System.Drawing.Point(35, 60)
        Me.LabelCSV2.Name = "LabelCSV2"
        Me.LabelCSV2.TabIndex = 28
        '
        'CheckContain
        '
        Me.CheckContain.AutoSize = True
        Me.CheckContain.Location = New System.Drawing.Point(15, 96)
        Me.CheckContain.Name = "CheckContain"
        Me.CheckContain.TabIndex = 29
        '
        'LabelContain
        '
        Me.LabelContain.AutoSize = True
        Me.LabelContain.Location = New System.Drawing.Point(35, 120)
        Me.LabelContain.Name = "LabelContain"
        Me.LabelContain.TabIndex = 30
        '
        'LabelMessage
        '
        Me.LabelMessage.AutoSize = True
        Me.LabelMessage.Location = New System.Drawing.Point(10, 486)
        Me.LabelMessage.Name = "LabelMessage"
        Me.LabelMessage.TabIndex = 31
        '
        'ListMessage
        '
        Me.ListMessage.Location = New System.Drawing.Point(8, 502)
        Me.ListMessage.Size = New System.Drawing.Size(560, 76)
        Me.ListMessage.HorizontalScrollbar = True
        Me.ListMessage.Name = "ListMessage"
        Me.ListMessage.TabIndex = 32
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(378, 586)
        Me.ButtonOK.Size = New System.Drawing.Size(90, 23)
        Me.ButtonOK.UseVisualStyleBackColor = True
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.TabIndex = 33
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(478, 586)
        Me.ButtonCancel.Size = New System.Drawing.Size(90, 23)
        Me.ButtonCancel.UseVisualStyleBackColor = True
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.TabIndex = 34
        '
        'DialogReport
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(576, 618)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.LabelMessage)
        Me.Controls.Add(Me.ListMessage)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogReport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.NumHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumMinute, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabExtend.ResumeLayout(False)
        Me.TabExtend.PerformLayout()
        Me.GroupMail.ResumeLayout(False)
        Me.GroupMail.PerformLayout()
        Me.GroupDate.ResumeLayout(False)
        Me.GroupDate.PerformLayout()
        Me.GroupTiming.ResumeLayout(False)
        Me.GroupTiming.PerformLayout()
        Me.TabGeneral.ResumeLayout(False)
        Me.TabGeneral.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents LabelRecFile As System.Windows.Forms.Label
    Friend WithEvents TextRecFile As System.Windows.Forms.TextBox
    Friend WithEvents ButtonRecFile As System.Windows.Forms.Button
    Friend WithEvents GroupTiming As System.Windows.Forms.GroupBox
    Friend WithEvents RadioInterval As System.Windows.Forms.RadioButton
    Friend WithEvents NumHour As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelHour As System.Windows.Forms.Label
    Friend WithEvents NumMinute As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelMinute As System.Windows.Forms.Label
    Friend WithEvents RadioTime As System.Windows.Forms.RadioButton
    Friend WithEvents TextTime As System.Windows.Forms.TextBox
    Friend WithEvents GroupDate As System.Windows.Forms.GroupBox
    Friend WithEvents LabelMakeStart As System.Windows.Forms.Label
    Friend WithEvents DateStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelDataStart As System.Windows.Forms.Label
    Friend WithEvents LabelMakeStop As System.Windows.Forms.Label
    Friend WithEvents DateStop As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelDataStop As System.Windows.Forms.Label
    Friend WithEvents GroupMail As System.Windows.Forms.GroupBox
    Friend WithEvents CheckMailSend As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonMailRef As System.Windows.Forms.Button
    Friend WithEvents LabelMailEx As System.Windows.Forms.Label
    Friend WithEvents LabelReportEx As System.Windows.Forms.Label
    Friend WithEvents TabExtend As System.Windows.Forms.TabPage
    Friend WithEvents CheckCSV As System.Windows.Forms.CheckBox
    Friend WithEvents LabelCSV1 As System.Windows.Forms.Label
    Friend WithEvents LabelCSV2 As System.Windows.Forms.Label
    Friend WithEvents CheckContain As System.Windows.Forms.CheckBox
    Friend WithEvents LabelContain As System.Windows.Forms.Label
    Friend WithEvents LabelMessage As System.Windows.Forms.Label
    Friend WithEvents ListMessage As System.Windows.Forms.ListBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
