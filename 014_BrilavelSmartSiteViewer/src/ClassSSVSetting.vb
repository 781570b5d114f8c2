' Holds the viewer's saved settings as public fields, so the whole object can be serialized:
' window layout, auto reload options, graph form layout, and the last and recently used names.
' HrpNameList_Add keeps the recent names oldest first, with the newest last.
Imports System.Windows.Forms

<Serializable()>
Public Class ClassSSVSetting

    ''' <summary>
    ''' Despite its name this is a class, so a caller holding the instance changes what is later
    ''' saved.
    ''' </summary>
    Class StructFormMDISetting
        Public fDataEnabled As Boolean
        Public WindowState As FormWindowState
        Public Location As Point
        Public FormSize As Size
        Public FullScreenState As Boolean
        Public ReadWithIntegrating As Boolean
        Public NotUseDispSetting As Boolean
        Public GraphInfoLocation As Point
        Public GraphInfoSize As Size
        Public GraphSettingLocation As Point
    End Class

    Public LastHrpName As String
    Public HrpNameList As List(Of String)
    Public FormMDISetting As StructFormMDISetting

    Class ClassAutoReLoadSetting
        Public Enabled As Boolean
        Public IntervalSecond As Integer = 60
        Public NoOperationSecond As Integer = 60
        Public AutoAxisMode As Integer
    End Class
    Public AutoReLoadSetting As ClassAutoReLoadSetting

    ''' <summary>
    ''' hrpname must not be Nothing. The match below ignores letter case.
    ''' </summary>
    Public Sub HrpNameList_Add(ByVal hrpname As String)
        If HrpNameList Is Nothing Then
            HrpNameList = New List(Of String)
        End If

        '存在する場合は上書き
        Dim idx As Integer
        Dim bFind As Boolean = False
        For idx = 0 To HrpNameList.Count - 1 Step 1
            ' The match ignores letter case, so adding "ABC" when "abc" exists moves that entry
            ' instead of adding a second one.
            If HrpNameList(idx).Equals(hrpname, StringComparison.OrdinalIgnoreCase) Then
                bFind = True
                Exit For
            End If
        Next

        If Not bFind Then
            ' The list is capped at five. With [a,b,c,d,e], adding "f" drops "a" and gives
            ' [b,c,d,e,f]. A list already longer than five loses only one entry per add.
            If HrpNameList.Count < 5 Then
                HrpNameList.Add(hrpname)
            Else
                HrpNameList.Remove(HrpNameList(0))
                HrpNameList.Add(hrpname)
            End If
        Else
            ' Moving the match to the end makes it the newest entry and stores the caller's letter
            ' case.
            HrpNameList.RemoveAt(idx)
            HrpNameList.Add(hrpname)
        End If
    End Sub


    Class ClassFormGraphSetting
        Public ListHeight As Integer = -1
        Public PanelVisible As Boolean
        Public TabSelectedIndex As Integer
    End Class
    Public FormGraphSetting As ClassFormGraphSetting

    ''' <summary>
    ''' Every nested object and the list are created here, so readers need no Nothing checks.
    ''' </summary>
    Sub New()
        FormMDISetting = New StructFormMDISetting
        AutoReLoadSetting = New ClassAutoReLoadSetting
        FormGraphSetting = New ClassFormGraphSetting
        LastHrpName = ""
        HrpNameList = New List(Of String)
    End Sub
End Class
