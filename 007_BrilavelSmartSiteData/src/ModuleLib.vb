Imports Brilavel.SmartSite
Public Module ModuleLib

#Region "RecMember Attribute"

    Public Enum RecMemberAttribute As Integer
        Ave = 0
        Max
        Min
        Inst
        Integ
        Logic
        ' Kinds that the item-select form removes from its lists; no reader gives them.
        [Option]
        Reference
        Calculation
        制御
        設定
        ' Other names of Integ.
        Integral = Integ
        MEMBER_ATTRI_INTEG = Integ
    End Enum

    ''' <summary>
    ''' The order must match the RecMemberAttribute values, because an index is cast straight to
    ''' the enum. For example, "INST" must stay at index 3.
    ''' </summary>
    Dim _RecMemberAttributeString() As String = _
        {"AVE", "MAX", "MIN", "INST", "INTEG", "LOGIC"}

    'タイプに対するストリング
    Public Function ToRecMemberAttributeString(ByVal Attr As Integer) As String

        ' Out-of-range values give an empty string instead of an error.
        If (0 <= Attr) AndAlso (Attr <= _RecMemberAttributeString.GetUpperBound(0)) Then
            Return _RecMemberAttributeString(Attr)
        Else
            Return ""
        End If

    End Function

    Public Function ToRecMemberAttribute(ByVal s As String) As ModuleLib.RecMemberAttribute

        For i As Integer = 0 To _RecMemberAttributeString.GetUpperBound(0)
            ' Only an exact match counts. Anything else, including Nothing, falls through to
            ' Inst.
            If (s = _RecMemberAttributeString(i)) Then
                Return CType(i, ModuleLib.RecMemberAttribute)
            End If
        Next

        Return RecMemberAttribute.Inst       '見つからない場合はインスタンス値
    End Function

    ''' <summary>
    ''' This array must keep the same order as RecMemberAttribute. The resource strings are read
    ''' once, when the module initializes, so a later culture change does not reach them.
    ''' </summary>
    Dim _AttributeDispString() As String = _
        New String() {CommonResource.My.Resources.Res_FormBaseList.Res_AveValue, _
                      CommonResource.My.Resources.Res_FormBaseList.Res_MaxValue, _
                      CommonResource.My.Resources.Res_FormBaseList.Res_MinValue, _
                      CommonResource.My.Resources.Res_FormBaseList.Res_InstValue, _
                      CommonResource.My.Resources.Res_FormBaseList.Res_IntegValue, _
                      CommonResource.My.Resources.Res_FormBaseList.Res_LogicValue}

    Public Function AttributeDispString(ByVal attr As Integer) As String

        If (0 <= attr) AndAlso (attr <= _AttributeDispString.GetUpperBound(0)) Then
            Return _AttributeDispString(attr)
        Else
            Return ""
        End If

    End Function

#End Region

End Module


Public Enum CursorKind
    CursorA
    CursorB
    ' Other names of the two cursors.
    A = CursorA
    B = CursorB
    スタート = CursorA
    エンド = CursorB
End Enum

''' <summary>
''' Value kinds of a member in the module record; All (0) is passed where a made member has no
''' hardware channel of its own.
''' </summary>
Public Enum RecMduValueTypes
    All
End Enum
