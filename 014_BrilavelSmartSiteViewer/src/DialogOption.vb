' Modal options dialog whose two check boxes back the ReadWithIntegrating and NotUseDispSetting
' properties, which read and write the check state directly. A caller can set the properties
' before showing the dialog to seed the boxes, then read them afterwards. The constructor scales
' the form, builds its controls, sets the font and loads localized captions, in that order. The OK
' and Cancel handlers only set DialogResult and close.
Option Strict On

Imports Brilavel.SmartSite.Lib

Public Class DialogOption

#Region " Properties "

    ''' <summary> 積算値モードか </summary>
    Public Property ReadWithIntegrating() As Boolean
        Get
            ' Returns the live check state, so the value after Cancel is whatever the user left
            ' ticked.
            Return CheckInteg.Checked
        End Get
        Set(ByVal value As Boolean)
            CheckInteg.Checked = value
        End Set
    End Property

    ''' <summary> 補助単位を使用しないか </summary>
    Public Property NotUseDispSetting() As Boolean
        Get
            Return CheckNotUse.Checked
        End Get
        Set(ByVal value As Boolean)
            CheckNotUse.Checked = value
        End Set
    End Property

#End Region

#Region " Constructors "

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Runs before InitializeComponent so the setting is in place before the designer code
        ' creates and lays out controls.
        ModuleFormTool.AutoScaleModeSetting(Me)
        InitializeComponent()
        ModuleFormTool.DefaultFontSetting(Me)
        ' Must follow InitializeComponent, since the controls it assigns text to are created there
        ' and would be Nothing before.
        InitResource()
    End Sub

#End Region

#Region " Methods "

    ''' <summary> OKが選択された時のハンドラ </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Callers tell acceptance from cancellation by this value, because the properties alone do
        ' not show which button closed the dialog.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary> Cancelボタンが選択された時のハンドラ </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' The check boxes are not restored here, so callers must check DialogResult before
        ' trusting the properties.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary> 各コントロールのテキストプロパティにリソースから文字列を代入する </summary>
    Private Sub InitResource()
        ' Captions come from the strongly typed resource class, which picks strings by the current
        ' UI culture.
        Me.Text = My.Resources.Res_DialogOption.Res_Title
        GroupExp.Text = My.Resources.Res_DialogOption.Res_GroupExp
        CheckNotUse.Text = My.Resources.Res_DialogOption.Res_CheckNotUse
        LabelExp1.Text = My.Resources.Res_DialogOption.Res_LabelExp1
        LabelExp2.Text = My.Resources.Res_DialogOption.Res_LabelExp2
        LabelExp3.Text = My.Resources.Res_DialogOption.Res_LabelExp3
        LabelExp4.Text = My.Resources.Res_DialogOption.Res_LabelExp4
        GroupInteg.Text = My.Resources.Res_DialogOption.Res_GroupInteg
        CheckInteg.Text = My.Resources.Res_DialogOption.Res_CheckInteg
        LabelInteg.Text = My.Resources.Res_DialogOption.Res_LabelInteg
        Label1.Text = My.Resources.Res_DialogOption.Res_Label1
        OK_Button.Text = My.Resources.Res_DialogOption.Res_OK
        Cancel_Button.Text = My.Resources.Res_DialogOption.Res_Cancel
    End Sub

#End Region

End Class
