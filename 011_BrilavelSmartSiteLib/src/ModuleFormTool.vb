' Holds shared Windows Forms helpers: radio-style menu checking, DPI auto-scaling, conversion of
' designer fonts from points to fixed pixel sizes, side-by-side placement, twips conversion, and
' bulk disabling of a form's controls with later restore. The font helpers multiply a point size
' by 96/72, so a 9 pt font becomes 12 px whatever the display scaling is. Forms call
' AutoScaleModeSetting before InitializeComponent and DefaultFontSetting after it, as
' FormInformation's constructor shows.
Option Explicit On 

Imports System.Drawing
Imports System.Windows.Forms

Public Module ModuleFormTool

#Region "Variable"
    ''' <summary>
    ''' Together with DEFAULT_INCH this gives the 96/72 = 4/3 factor that turns points into pixels
    ''' at 96 DPI.
    ''' </summary>
    Private Const DEFAULT_DPI As Single = 96.0!             'デフォルトのDPI(Dot per inch)!
    Private Const DEFAULT_INCH As Single = 72.0!            'デフォルトのInch
    Private Const STRING_AJUSTMENT As Boolean = True        '単位調整すべきではない文字列の単位補正するならTrue!
    ''' <summary>
    ''' Pixel gap that BetweenControlWidth leaves between neighboring controls.
    ''' </summary>
    Private Const BETWEEN_WIDTH As Integer = 5              'コントロール間の幅!
#End Region

#Region "Top"
    ''' <summary>
    ''' Check メニューチェック処理!
    ''' </summary>
    ''' <param name="index">チェックするインデックス!</param>
    ''' <param name="Menu">チェックするメニュー!</param>
    Public Sub MenuChecked(ByVal index As Integer, ByVal Menu As Menu)
        Dim i As Integer
        ' Only the item at index ends up checked; an index that is negative or past the end
        ' unchecks every item.
        For i = 0 To Menu.MenuItems.Count - 1
            If i = index Then
                Menu.MenuItems(i).Checked = True
            Else
                Menu.MenuItems(i).Checked = False
            End If
        Next
    End Sub
#End Region

#Region "AutoScaleMode"
    ''' <summary>
    ''' AutoScaleModeを設定します。
    ''' </summary>
    ''' <param name="targetForm">対象のフォーム</param>
    ''' <remarks>
    ''' AutoScaleModeをFontに設定するとWindow7OSでフォントが13pxに反映されるので、Dpiと固定設定
    ''' DPI96を基点に考えるのがDpi指定。フォントはDpiを考慮しない。
    ''' </remarks>
    Public Sub AutoScaleModeSetting(ByVal targetForm As Form)
        ' Dpi mode scales layout by screen DPI relative to 96, independent of the font.
        targetForm.AutoScaleMode = AutoScaleMode.Dpi
    End Sub
    Public Sub AutoScaleModeSetting(ByVal targetUserControl As UserControl)
    End Sub
#End Region

#Region "Font"
    ''' <summary>
    ''' フォームの全コントロールフォントを設定する。
    ''' </summary>
    ''' <param name="targetForm">対象のフォーム</param>
    ''' <remarks></remarks>
    Public Sub DefaultFontSetting(ByVal targetForm As Form)
        If True Then
            ' Walks only the form's direct controls; the Control overload handles nested children
            ' first, so each child is examined while its parent still has its original font.
            ' Unlike that overload, here even the default font is converted, so 9 pt becomes a new
            ' 12 px font.
            For Each targetControl As Control In targetForm.Controls
                DefaultFontSetting(targetControl)

                'フォントの変更
                If targetControl.Font.Unit = GraphicsUnit.Pixel Then
                    '既にPixelなのでそのまま
                Else
                    '再設定
                    targetControl.Font = New System.Drawing.Font(targetControl.Font.Name, targetControl.Font.SizeInPoints * DEFAULT_DPI / DEFAULT_INCH, targetControl.Font.Style, GraphicsUnit.Pixel)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' コントロールを包含するコントロールフォントに一致させる
    ''' </summary>
    ''' <param name="targetControl">対象のコントロール</param>
    ''' <remarks></remarks>
    Public Sub DefaultFontSetting(ByVal targetControl As Control)
        If True Then
            ' A child whose font is the Control.DefaultFont object is left untouched, so it keeps
            ' following its parent; any other non-pixel font becomes a new pixel font with the
            ' same name and style.
            For Each updateControl As Control In targetControl.Controls
                DefaultFontSetting(updateControl)

                'FontがPixelでないかつ、デフォルトフォントでもない場合変更
                '※このスコープ内はデザイナにて設定が完了している状態
                If updateControl.Font.Unit = GraphicsUnit.Pixel OrElse updateControl.Font Is Control.DefaultFont Then
                    'すでにPixelなのでそのまま
                    'またはデフォルトのままなのでそのまま(このスコープに来ているのはVBのバグであり、フォント情報が自動的に書かれる。
                    '                                      デフォルトのままのはずであるのに、ユーザーの選択したフォントで自動的にデザイナ時点で書き込まれてしまったものであるので置き換える)
                Else
                    '強制的にName、Style(Bold,Italic等)を引き継ぎ、サイズはPixelにする。
                    updateControl.Font = New System.Drawing.Font(updateControl.Font.Name, updateControl.Font.SizeInPoints * DEFAULT_DPI / DEFAULT_INCH, updateControl.Font.Style, GraphicsUnit.Pixel)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' フォームにて使うフォントを新たに作成します。
    ''' 全てデフォルトフォントも含め、この関数を経由する必要もある。
    ''' </summary>
    ''' <param name="FontName">フォント名</param>
    ''' <param name="FontSizeInPoints">フォントpt</param>
    ''' <param name="FontStyle">太字、斜体等のスタイル、下線も含む</param>
    ''' <remarks></remarks>
    Public Function FontSetting(ByVal FontName As String, ByVal FontSizeInPoints As Single, ByVal FontStyle As FontStyle) As Font
        ' Every font a form creates should go through here so it matches the converted designer
        ' fonts; for example, 10.5 pt gives 10.5 × 96 / 72 = 14 px.
        Return New System.Drawing.Font(FontName, FontSizeInPoints * DEFAULT_DPI / DEFAULT_INCH, FontStyle, GraphicsUnit.Pixel)
    End Function

#End Region

    '前コントロールSetLocationの右隣をSetLocationのYと一致させる
    Public Function BetweenControlWidth(ByVal PreControl As Control, ByVal HindControl As Control) As Point
        ' Example: a previous control at X=10 with width 80 gives X = 10 + 80 + 5 = 95, on the Y
        ' of the control being placed.
        Return New Point(PreControl.Location.X + PreControl.Width + BETWEEN_WIDTH, HindControl.Location.Y)
    End Function

    '単位TWIPtoPIXELS
    Public Function TwipsToPixelsY(ByVal Twips As Integer) As Integer
        ' CInt rounds the converted value to the nearest integer, sending halves to the even
        ' neighbor.
        TwipsToPixelsY = CInt(Compatibility.VB6.Support.TwipsToPixelsY(Twips))
    End Function
    Public Function TwipsToPixelsX(ByVal Twips As Integer) As Integer
        TwipsToPixelsX = CInt(Compatibility.VB6.Support.TwipsToPixelsX(Twips))
    End Function

    '内の全てのコントロールをenabledに設定
    'Enabled=true時はEnabledBackupをフォームかならず作っておくこと
    Public Sub ControlEnabled(ByVal Frm As Form, ByVal b As Boolean, ByRef EnabledBackup() As Boolean)
        ' Suspending layout keeps a pass per changed control from running; the layout is resumed
        ' and forced once at the end.
        Frm.SuspendLayout()
        If b = False Then
            ' Disabling resizes the backup to one slot per top-level control and records each
            ' state by index before disabling; nested controls simply follow their disabled
            ' parent.
            ReDim EnabledBackup(Frm.Controls.Count - 1)
            Dim i As Integer
            For i = 0 To EnabledBackup.GetUpperBound(0)
                EnabledBackup(i) = Frm.Controls(i).Enabled
                Frm.Controls(i).Enabled = False
            Next
        Else
            Dim i As Integer
            ' Restoring matches controls by index, so it needs the array from the earlier disable
            ' call and the same controls in the same order.
            For i = 0 To EnabledBackup.GetUpperBound(0)
                Frm.Controls(i).Enabled = EnabledBackup(i)
            Next
            ' Clearing the reference means the array only serves one restore; the next disable
            ' builds a new one.
            EnabledBackup = Nothing
        End If
        Frm.ResumeLayout()
        Frm.PerformLayout()
    End Sub

End Module
