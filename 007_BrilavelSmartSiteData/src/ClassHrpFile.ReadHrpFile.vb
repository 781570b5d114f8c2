Partial Public Class ClassHrpFile

    ''' <summary>
    ''' Reads back what WriteHrpFile writes: the title line with the count of measurement records,
    ''' those records, a blank line, then the other records. False (and an empty list) if any line
    ''' fails to parse.
    ''' </summary>
    Private Function ReadHrpFile() As Boolean
        Dim fno As Integer = FreeFile()
        Try
            FileOpen(fno, HrpFile, OpenMode.Input)
            Dim MeasCount As Integer = CInt(Split(LineInput(fno), ",")(2))
            Do Until EOF(fno)
                Dim Value() As String = Split(LineInput(fno), ",")
                If Value.Length < 6 Then Continue Do
                Dim _info As New ClassModuleInfo
                With _info
                    .ComID = CInt(Value(Hrp_Ver2.comID))
                    .ModuleID = CInt(Value(Hrp_Ver2.ModuleID))
                    .ModuleType = CInt(Value(Hrp_Ver2.ModuleType))
                    .RecMemberCount = CInt(Value(Hrp_Ver2.RecMemberCount))
                    .Comment = Value(Hrp_Ver2.Comment).Trim(""""c)
                    .StartDate = ModuleDataReader2300.ParseRecStartDate(Value(Hrp_Ver2.StartDate))
                    .IsMeasRecord = (InfoList.Count < MeasCount)
                End With
                InfoList.Add(_info)
            Loop
        Catch ex As Exception
            InfoList.Clear()
            Return False
        Finally
            FileClose(fno)
        End Try
        Return True
    End Function

End Class
