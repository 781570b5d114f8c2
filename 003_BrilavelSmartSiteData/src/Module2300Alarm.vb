''' <summary>
''' Defines the alarm kinds shared by the record decoder and ClassAlarmData, a display-text table
''' indexed by kind value, and two tests on kinds. Get2300AlarmTypeString indexes ss with the kind's
''' numeric value, so the enum order, the table and the code arithmetic in Class2300Alarm must stay
''' aligned. IsAlarmTypeDependentUponMeasValue tells which kinds carry a measured value and limit.
''' For the 2354 demand range it relies on IsAlarmType2354Demand.
''' </summary>
Public Module Module2300Alarm
    ''' <summary>
    ''' Each value indexes ss, and the record type codes in Class2300Alarm map onto these values.
    ''' LoOccur is 0 and each later name adds 1, so Demand2354DemandOver is 36.
    ''' </summary>
    Enum Enum2300Alarm
        ''' <summary>
        ''' Comment is -1, which falls outside ss, so its display text is the empty string.
        ''' </summary>
        Comment = -1
        LoOccur = 0
        LoRecovery
        HiOccur
        HiRecovery
        IoOn
        IoOff
        Trigger
        PowerDown
        ''' <summary>
        ''' NotUse1 to NotUse3 (values 8 to 10) hold the numbering in place and line up with three
        ''' empty strings in ss.
        ''' </summary>
        NotUse1
        NotUse2
        NotUse3
        LoNearOccur
        LoNearRecovery
        HiNearOccur
        HiNearRecovery
        LoRapidOccur
        LoRapidRecovery
        HiRapidOccur
        HiRapidRecovery
        Demand1Occur
        Demand1Recovery
        Demand2Occur
        Demand2Recovery
        Predict1Occur
        Predict1Recovery
        Predict2Occur
        Predict2Recovery
        CntEvent
        CntError
        CntAbnormalOccur
        CntAbnormalRecovery
        ''' <summary>
        ''' Values 31 to 36 form the range that IsAlarmType2354Demand tests, and Class2300Alarm
        ''' reaches them from record codes 61 to 66.
        ''' </summary>
        Demand2354Level1    ' 交渉不可時警報1 2012.04.04
        Demand2354Level2    ' 交渉不可時警報2 2012.04.04
        Demand2354Level3    ' 交渉不可時警報3 2012.04.04
        Demand2354Level4    ' デマンド2354 レベル4 2012.04.13
        Demand2354Recovery  ' デマンド警報解除 2012.04.04
        Demand2354DemandOver    ' デマンド超過  ロジック 更新 2012.04.04
        ' 並びを変えないこと
        ' Kinds that the 2354 reader and the graph name; none of them has an entry in ss.
        PowerOn
        ExternalTrigger
        Reset
        UpperLimitInst
        UpperLimitInstRecover
        UpperLimitAve
        UpperLimitAveRecover
        UpperLimitMax
        UpperLimitMaxRecover
        UpperLimitMin
        UpperLimitMinRecover
        UpperLimitLeak
        UpperLimitLeakRecover
        UpperLimitHarmonic
        UpperLimitHarmonicRecover
        LowerLimitInst
        LowerLimitInstRecover
        LowerLimitAve
        LowerLimitAveRecover
        ' Other names of the kinds above.
        WaveTrigger = Trigger
        WAVE = Trigger
        PowerOff = PowerDown
        UpperLimit = HiOccur
        UpperLimitRecover = HiRecovery
        LowerLimit = LoOccur
        LowerLimitRecover = LoRecovery
    End Enum

    Public Function Get2300AlarmTypeString(ByVal AlarmType As Enum2300Alarm) As String
        Dim ret As String = ""
        Try
            ' Any kind outside 0 to 36, such as Comment or PowerOn (37), throws
            ' IndexOutOfRangeException here, and the catch turns that into the empty string.
            ret = ss(CInt(AlarmType))
        Catch ex As Exception
        End Try
        Return ret
    End Function
    ''' <summary>
    ''' Holds 37 entries, one per value from LoOccur to Demand2354DemandOver. The low and high pairs
    ''' share the same text, so only the kind tells them apart.
    ''' </summary>
    Private ss() As String = { _
        "アラーム発生", "アラーム復旧", _
        "アラーム発生", "アラーム復旧", _
        "移報ON", "移報OFF", _
        "波形トリガ", _
        "停電", _
        "", "", "", _
        "アラームニア発生", "アラームニア復旧", _
        "アラームニア発生", "アラームニア復旧", _
        "急下降発生", "急下降復旧", _
        "急上昇発生", "急上昇復旧", _
        "デマンド警告レベル1発生", "デマンド警告レベル1復旧", _
        "デマンド警告レベル2発生", "デマンド警告レベル2復旧", _
        "デマンド予測レベル1発生", "デマンド予測レベル1復旧", _
        "デマンド予測レベル2発生", "デマンド予測レベル2復旧", _
        "イベント", "エラー", _
        "異常発生", "異常復旧", _
        "デマンド警報レベル1", "デマンド警報レベル2", "デマンド警報レベル3", "デマンド警報レベル4", "デマンド警報解除", _
        "デマンド超過"}
    ''' <summary>
    ''' Returns True for values 0 to 3 and 11 to 26, and through IsAlarmType2354Demand for 31 to 36.
    ''' IoOn, Trigger, PowerDown and the counter kinds give False.
    ''' </summary>
    Public Function IsAlarmTypeDependentUponMeasValue(ByVal AlarmType As Enum2300Alarm) As Boolean
        Select Case AlarmType
            Case Enum2300Alarm.LoOccur _
                    , Enum2300Alarm.LoRecovery _
                    , Enum2300Alarm.HiOccur _
                    , Enum2300Alarm.HiRecovery _
                    , Enum2300Alarm.LoNearOccur _
                    , Enum2300Alarm.LoNearRecovery _
                    , Enum2300Alarm.HiNearOccur _
                    , Enum2300Alarm.HiNearRecovery _
                    , Enum2300Alarm.LoRapidOccur _
                    , Enum2300Alarm.LoRapidRecovery _
                    , Enum2300Alarm.HiRapidOccur _
                    , Enum2300Alarm.HiRapidRecovery _
                    , Enum2300Alarm.Demand1Occur _
                    , Enum2300Alarm.Demand1Recovery _
                    , Enum2300Alarm.Demand2Occur _
                    , Enum2300Alarm.Demand2Recovery _
                    , Enum2300Alarm.Predict1Occur _
                    , Enum2300Alarm.Predict1Recovery _
                    , Enum2300Alarm.Predict2Occur _
                    , Enum2300Alarm.Predict2Recovery
                Return True
            Case Else
                If IsAlarmType2354Demand(AlarmType) Then
                    Return True
                End If
                Return False
        End Select
    End Function
    Public Function IsAlarmType2354Demand(ByVal AlarmType As Enum2300Alarm) As Boolean
        ' The test is inclusive on the numeric values 31 to 36, so Demand2354Level4 (34) and
        ' Demand2354DemandOver (36) both count.
        If Not (Enum2300Alarm.Demand2354Level1 <= AlarmType _
                AndAlso AlarmType <= Enum2300Alarm.Demand2354DemandOver) Then
            Return False
        End If
        Return True
    End Function
End Module
