Option Explicit On
Option Strict On

'内部保存フォーマット
Public Class ClassCalcMemberSetting
    Public Comment As String = Nothing
    Public Interval As Integer = 0
    Public UnitWithoutExp As String = Nothing
    Public DgtExpValue As Integer = 0
    ''' <summary>
    ''' This default differs from ClassRecMember, which uses -1 for an unset DgtNum.
    ''' </summary>
    Public DgtNum As Integer = Integer.MinValue
    Public Attribute As ModuleLib.RecMemberAttribute = ModuleLib.RecMemberAttribute.Inst
End Class

Public Class ClassScaleSetting
    Public A As Double        'Y = AX + B
    Public B As Double
    Public Exp As Double      '指数
End Class

'Power設定保存用クラス
<Serializable()> Public Class ClassPowerCalcSetting
    ''' <summary>Values of Wiring, in the order of the wiring combo box.</summary>
    Public Enum PowerWiring
        ekW1P2W
        ekW1P3W
        ekW3P3W
    End Enum
    ''' <summary>
    ''' Of these setting classes, only this one is marked Serializable.
    ''' </summary>
    Public Name As String           '名称
    Public Wiring As Integer        '結線のタイプ。パワーカリキュレーションのコンボボックスの行数と同じ
    Public Volt1 As Single          'AC入力1のレンジ
    Public Volt2 As Single          'AC入力2のレンジ
    Public Pf As Single             '力率
    Public DgtExpValue As Integer   '小数点の位置(4,5,6,7,10,23,24,25,28,29,34)
End Class


'過小データ補正設定クラス
'2006.03.29 Viz同様の機能を自分で計算、変換して表示
Public Class ClassOverCorrectSetting
    Public fLoConv As Boolean
    Public fHiConv As Boolean
    Public Lo As Single
    Public Hi As Single
    Public LoConv As Single
    Public HiConv As Single
End Class
