' A clickable swatch that shows a color as its background; clicking opens a color dialog, and a
' changed choice is applied and announced through ChengeColor.
Imports Brilavel.SmartSite.Lib


Public Class ControlColorSelect
    ''' <summary>
    ''' Lets the Load handler reapply a color set through the property before loading; defaults to
    ''' white.
    ''' </summary>
    Private selectedColor As Color = Color.White

    Public Property color() As Color
        Get
            Return BackColor
        End Get
        Set(ByVal value As Color)
            BackColor = value
            selectedColor = value
        End Set
    End Property

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        ModuleFormTool.AutoScaleModeSetting(Me)

        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ModuleFormTool.DefaultFontSetting(Me)
    End Sub

    Public Event ChengeColor(ByVal new_color As Color)

    Private Sub ControlColorSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        Try
            Using cd As New ColorDialog
            ' Seeds the dialog's custom palette with the current color.
            Dim cols() As Integer = New Integer() {ColorTranslator.ToWin32(BackColor)}

            With cd
                .Color = BackColor
                .AllowFullOpen = True
                .CustomColors = cols
            End With

            If cd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Cancelling or re-picking the same color raises nothing, and the property setter
                ' never raises ChengeColor.
                If Not (BackColor.Equals(cd.Color)) Then
                    BackColor = cd.Color
                    RaiseEvent ChengeColor(cd.Color)
                End If
            End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub ControlColorSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BackColor = selectedColor
    End Sub
End Class
