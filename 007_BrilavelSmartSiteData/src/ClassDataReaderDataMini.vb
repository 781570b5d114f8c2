' Loads one binary file of channel headers and float samples fully into memory and serves it
' through the ClassDataReader members. CreateMember reads a 24-byte file header, then one
' fixed-size record per channel, then every channel's samples back to back in record order. Each
' channel is stored as a ClassDataMiniMember pairing its ClassRecMember with its first and last
' sample time and its sample array. CreateMember must run before the other members, since
' ReadData, the date properties and the range functions all look channels up in MemberList by
' ClassRecMember.CompareTo. ReadData turns a day range into a time window and binary-searches the
' evenly spaced sample times for index bounds.
Option Explicit On
Option Strict On
Imports Brilavel.SmartSite.Lib
Public Class ClassDataReaderDataMini
    Inherits ClassDataReader

    ''' <summary>
    ''' Stays empty when the constructor gets a null or empty name, so CreateMember then finds no
    ''' file and returns 0.
    ''' </summary>
    Dim FileName As String = String.Empty
    ''' <summary>
    ''' One entry per channel record, in file order; CreateMember clears and refills it.
    ''' </summary>
    Dim MemberList As New List(Of ClassDataMiniMember)

    ''' <summary>
    ''' Per-channel state: FirstDate is the rounded start time, LastDate is derived from the
    ''' interval and count, and Data holds DataCount samples after replacement of the marker values.
    ''' </summary>
    Private Class ClassDataMiniMember
        Public RecMember As ClassRecMember
        Public CHNoInFile As Integer
        Public DataCount As Integer
        Public FirstDate As Date
        Public LastDate As Date
        Public Data() As Single

        Public Sub New(ByVal aReader As IDataReader, ByVal aParent As Object, ByVal aID_Upper As Integer,
                       ByVal aID_Middle As Integer, ByVal aID_Lower As Integer)

            RecMember = New ClassRecMember(aReader, aParent, aID_Upper, aID_Middle, aID_Lower)
        End Sub
    End Class
    Friend Sub New(ByVal aFileName As String)
        If Not ModuleString.IsNullOrEmpty(aFileName) Then
            FileName = aFileName
        End If
    End Sub

    ''' <summary>
    ''' Linear scan returning the first entry whose RecMember compares equal to rm, or Nothing when
    ''' none does.
    ''' </summary>
    Private Function SearchDataMiniMember(ByVal rm As ClassRecMember) As ClassDataMiniMember

        For Each dm As ClassDataMiniMember In MemberList
            If dm.RecMember.CompareTo(rm) = 0 Then
                Return dm
            End If
        Next

        Return Nothing
    End Function
    ''' <summary>
    ''' Rebuilds MemberList from scratch, so a second call replaces the earlier channels; a missing
    ''' or unreadable file leaves the list empty and returns 0, otherwise the header's member count
    ''' is returned.
    ''' </summary>
    Public Overrides Function CreateMember() As Integer
        MemberList.Clear()

        If Not IO.File.Exists(FileName) Then Return 0

        Dim s As New ClassSpeedTest("CreateMember " & FileName)

        Dim bt() As Byte = Nothing
        Try
            bt = My.Computer.FileSystem.ReadAllBytes(FileName)
        Catch ex As Exception
            Return 0
        End Try

        Dim br As New IO.BinaryReader(New IO.MemoryStream(bt))

        ' The 20 text bytes are discarded; with the two Int16 fields after them the header is 24
        ' bytes, which is why every record offset below starts at 24.
        Dim dummy As String = GetStringSJIS(br.ReadBytes(20))
        Dim TypeNo As Integer = br.ReadInt16
        Dim MemberCount As Integer = br.ReadInt16

        ' Records are 142 bytes when TypeNo is 100 and 174 bytes for any other value, so record i
        ' starts at 24 + MemberSize * i.
        Dim MemberSize As Integer = CInt(IIf(TypeNo = 100, 142, 174))

        For i As Integer = 0 To MemberCount - 1

            Dim BaseOffset As Integer = MemberSize * i

            br.BaseStream.Position = 24 + BaseOffset + 0

            Dim CHNoInFile As Integer = br.ReadInt16
            Dim DataCount As Integer = br.ReadInt16

            ' Status, ChType and PackInterval are consecutive Int16 fields at record offsets 12 to
            ' 17, followed by one byte and two Doubles from offset 19.
            br.BaseStream.Position = 24 + BaseOffset + 12
            Dim Status As Integer = br.ReadInt16
            Dim ChType As Integer = br.ReadInt16
            Dim PackInterval As Integer = br.ReadInt16
            Dim Loaded As Byte = br.ReadByte
            Dim StartDate As Date = Date.FromOADate(br.ReadDouble)
            ' Adds 100 ms, then truncates to whole seconds: 12:00:04.95 becomes 12:00:05, while
            ' 12:00:04.80 stays at 12:00:04.
            StartDate = RoundUp(StartDate, 100)

            Dim dummy2 As Date = Date.FromOADate(br.ReadDouble)

            ' Time of the last sample: with PackInterval 60 and DataCount 1440 it is 86340 s
            ' (23:59:00) after the start; with DataCount 1 it equals the start.
            Dim LastDate As Date = StartDate.AddSeconds(PackInterval * (DataCount - 1))

            ' When this Int16 is &HFFFF, the 10-byte field read after the comment replaces
            ' ChModel; otherwise those bytes are only skipped so ChNO is read from the right
            ' position.
            Dim ChModelFlag As Boolean = (br.ReadInt16 = &HFFFFS)

            ' Jumps over record bytes 37 to 46; the text fields then occupy offsets 47 to 141,
            ' which is the whole 142-byte record for TypeNo 100.
            br.BaseStream.Position = 24 + BaseOffset + 47
            Dim ChModel As String = GetStringSJIS(br.ReadBytes(20))

            Dim ChComment As String = GetStringSJIS(br.ReadBytes(50))


            If ChModelFlag Then
                ChModel = GetStringSJIS(br.ReadBytes(10))
            Else
                br.ReadBytes(10)
            End If

            Dim ChNO As String = GetStringSJIS(br.ReadBytes(15))

            Dim ModuleNo As Integer = -1
            ' Only records with TypeNo 200 or more carry a module number at offset 142; a stored 0
            ' is treated like no module and becomes -1.
            If TypeNo >= 200 Then
                ModuleNo = br.ReadInt16
                If ModuleNo = 0 Then
                    ModuleNo = -1
                End If
            End If

            Dim DataType As String

            If TypeNo > 100 Then

                ' Reading the Int16 at offset 172 also leaves the stream at the end of the
                ' 174-byte record.
                br.BaseStream.Position = 24 + BaseOffset + 172

                DataType = CStr(IIf(br.ReadInt16 = 1, "AVE", "INST"))
            Else
                DataType = "INST"
            End If

            'ここではIDは不Pack番号
            Dim ID As Integer = 1
            ' The ID is taken from ChNO: "2-05" gives 5 and "7" gives 7, while text that CInt
            ' cannot convert is caught and leaves the default of 1.
            Try
                Dim vntCH As String() = Split(ChNO, "-")
                If vntCH.Length = 2 Then
                    ID = CInt(vntCH(1))
                Else
                    ID = CInt(vntCH(0))
                End If
            Catch ex As Exception

            End Try

            ' The channel number becomes the upper ID, the middle ID is fixed at 1 and the lower
            ' ID is the 1-based record position.
            Dim dm As New ClassDataMiniMember(Me, Nothing, ID, 1, i + 1)
            MemberList.Add(dm)

            dm.CHNoInFile = CHNoInFile
            dm.DataCount = DataCount
            dm.FirstDate = StartDate
            dm.LastDate = LastDate
            ' ChType is passed inverted against 3, so a stored 0 is handed over as 3 and a stored
            ' 1 as 2.
            dm.RecMember.SetMemberInfo(PackInterval, ChNO, ChComment, ChModel, 3 - ChType, 0, DataType, ModuleNo, 0, Nothing)

        Next

        ' Samples follow the last header record directly: for every TypeNo the final read leaves
        ' the stream at 24 + MemberSize * MemberCount, and each channel's DataCount singles are
        ' read in MemberList order.
        For Each dm As ClassDataMiniMember In MemberList

            ' A DataCount of 0 gives ReDim with upper bound -1, an empty array, so no samples are
            ' read for that channel.
            ReDim dm.Data(dm.DataCount - 1)

            For j As Integer = 0 To dm.Data.GetUpperBound(0)

                Dim d As Single = br.ReadSingle

                ' Only these exact single values are swapped for values produced by
                ' ModuleData.ToSavedValue; every other sample is stored unchanged.
                Select Case d
                    Case 9.99999E+30F
                        d = ModuleData.ToSavedValue(1.001 * 10 ^ 14)
                    Case -9.99999E+30F
                        d = ModuleData.ToSavedValue(-1.001 * 10 ^ 14)
                    Case 9.99998E+30F
                        d = ModuleData.ToSavedValue(1.003 * 10 ^ 14)
                    Case 9.99997E+30F
                        d = ModuleData.ToSavedValue(1.003 * 10 ^ 14)
                End Select
                dm.Data(j) = d
            Next

        Next

        s.Close(False, False)
        Return MemberCount
    End Function

    Public Function GetStringSJIS(ByVal Bytes() As Byte) As String
        If Bytes Is Nothing Then Return String.Empty

        Dim s As String = GetEncodingThisApp.GetString(Bytes)
        Return s.TrimEnd
    End Function

    ''' <summary>
    ''' Adds ms milliseconds as ticks (10000 per ms) and drops everything below a whole second, so a
    ''' time within ms below the next second moves up to it.
    ''' </summary>
    Private Function RoundUp(ByVal d As Date, ByVal ms As Integer) As Date

        Dim T As Long = d.Ticks + ms * 10000L

        Return New Date((T \ 10000000L) * 10000000L)

    End Function

    Protected Overrides Sub ReadMemberInfo_(ByVal MemberList As System.Collections.Generic.List(Of ClassRecMember))

    End Sub

    Public Overrides Sub RefreshDateInfo()

    End Sub

    Public Overrides Function GetAllMember() As System.Collections.Generic.List(Of ClassRecMember)

        Dim lst As New List(Of ClassRecMember)

        For Each dm As ClassDataMiniMember In MemberList
            lst.Add(dm.RecMember)
        Next
        Return lst

    End Function

    Public Overrides Sub ClearData()
        For Each dm As ClassDataMiniMember In MemberList
            dm.RecMember.ClearMeasData()
        Next
    End Sub
    Public Overrides Sub ReadData(ByVal Member As ClassRecMember, ByVal ReadDate As Date)
        Dim lst As New List(Of ClassRecMember)
        lst.Add(Member)

        ReadData(lst, ReadDate, ReadDate)
    End Sub
    Public Overrides Sub ReadData(ByVal Member As ClassRecMember, ByVal StartDate As Date, ByVal StopDate As Date)

        Dim lst As New List(Of ClassRecMember)
        lst.Add(Member)

        ReadData(lst, StartDate, StopDate)
    End Sub

    ''' <summary>
    ''' Clears LastReadError, drops null entries, orders the two dates and widens them to whole days
    ''' before copying each member's slice of samples into its MeasData.
    ''' </summary>
    Public Overrides Sub ReadData(ByVal arg_ReadList As System.Collections.Generic.List(Of ClassRecMember), ByVal StartDate As Date, ByVal StopDate As Date)

        LastReadError = False

        If arg_ReadList Is Nothing Then Exit Sub


        'まず空を除く
        Dim ReadList As New List(Of ClassRecMember)

        For Each m As ClassRecMember In arg_ReadList
            If m Is Nothing Then
            Else
                ReadList.Add(m)
            End If
        Next

        If ReadList.Count = 0 Then Exit Sub

        If StartDate > StopDate Then
            Dim tmpDate As Date = StartDate
            StartDate = StopDate
            StopDate = tmpDate
        End If

        ' Only the day part counts; the window is then built from midnight according to ReadMode.
        StartDate = New Date(StartDate.Year, StartDate.Month, StartDate.Day)
        StopDate = New Date(StopDate.Year, StopDate.Month, StopDate.Day)

        ' For days D1 to D2 the window is D1 00:00:00 to D2 23:59:59 in The0HourIsToday mode,
        ' otherwise D1 00:00:01 to 00:00:00 of the day after D2.
        If ReadMode = IDataReader.idrReadMode.The0HourIsToday Then
            '0:00から23:59
            StopDate = StopDate.AddSeconds(86399)
        Else
            '翌日の0:00まで
            StartDate = StartDate.AddSeconds(1)
            StopDate = StopDate.AddDays(1)
        End If

        For Each m As ClassRecMember In ReadList
            Dim dm As ClassDataMiniMember = SearchDataMiniMember(m)

            ' First sample at or after the window start and last sample at or before its end;
            ' either is -1 when the window lies entirely beyond that end of the data.
            Dim StartIndex As Integer = GetIndexSameOrMore(dm.Data.Length, dm.FirstDate, m.Interval, StartDate)
            Dim StopIndex As Integer = GetIndexLessOrSame(dm.Data.Length, dm.FirstDate, m.Interval, StopDate)

            If StartIndex >= 0 AndAlso StopIndex >= 0 AndAlso StopIndex >= StartIndex Then
                ' The whole array is passed with the index range, together with the time of the
                ' sample at StartIndex.
                m.MeasData.Add(dm.Data, StartIndex, StopIndex, dm.FirstDate.AddSeconds(StartIndex * m.Interval), m.Interval)
            End If
        Next

    End Sub


    ''' <summary>
    ''' Passes flag 0, so the result is an index only when targetDate falls exactly on a sample
    ''' time, and -1 otherwise.
    ''' </summary>
    Private Shared Function GetIndex(ByVal DataCount As Integer, ByVal FirstDate As Date, ByVal Interval As Integer, ByVal targetDate As Date) As Integer
        Return SearchIndex(DataCount, FirstDate, Interval, targetDate, 0)
    End Function

    Private Shared Function GetIndexSameOrMore(ByVal DataCount As Integer, ByVal FirstDate As Date, ByVal Interval As Integer, ByVal targetDate As Date) As Integer
        '指定した時間と同じか後のインデックスを返す
        Return SearchIndex(DataCount, FirstDate, Interval, targetDate, 1)
    End Function

    Private Shared Function GetIndexLessOrSame(ByVal DataCount As Integer, ByVal FirstDate As Date, ByVal Interval As Integer, ByVal targetDate As Date) As Integer
        '指定した時間と同じか前のインデックスを返す
        Return SearchIndex(DataCount, FirstDate, Interval, targetDate, -1)
    End Function
    ''' <summary>
    ''' Binary search over times FirstDate + i * Interval seconds. With 10 samples at 00:00, 00:01 …
    ''' 00:09 and target 00:03:30, the loop narrows to min 3 and max 4; flag 1 then gives 4 and flag
    ''' -1 gives 3. A target of 00:20 gives -1 with flag 1 but 9 with flag -1.
    ''' </summary>
    Private Shared Function SearchIndex(ByVal DataCount As Integer, ByVal FirstDate As Date, ByVal Interval As Integer, ByVal targetDate As Date, ByVal Flags As Integer) As Integer

        If DataCount <= 0 Then Return -1

        Dim min As Integer = 0
        Dim max As Integer = DataCount - 1
        Dim targetT As Long = targetDate.Ticks
        Do While max - min > 1
            Dim tmpI As Integer = (min + max) \ 2
            Dim tmpT As Long = GetTicks(tmpI, FirstDate, Interval)
            If targetT = tmpT Then
                Return tmpI
            ElseIf tmpT > targetT Then
                max = tmpI
            Else
                min = tmpI
            End If
        Loop

        ' The loop stops with min and max adjacent, or equal when DataCount is 1, so both bounds
        ' are checked for an exact hit before the flag decides.
        If targetT = GetTicks(min, FirstDate, Interval) Then
            Return min
        ElseIf targetT = GetTicks(max, FirstDate, Interval) Then
            Return max
        End If

        ' Targets before the first sample or after the last are only accepted in the direction
        ' that still yields a valid index; any other flag value returns -1 here.
        Select Case Flags
            Case -1
                '小さい方
                If targetT < GetTicks(min, FirstDate, Interval) Then
                    Return -1
                ElseIf targetT > GetTicks(max, FirstDate, Interval) Then
                    Return max
                Else
                    Return min
                End If
            Case 1
                '大きい方
                If targetT < GetTicks(min, FirstDate, Interval) Then
                    Return min
                ElseIf targetT > GetTicks(max, FirstDate, Interval) Then
                    Return -1
                Else
                    Return max
                End If
        End Select

        Return -1

    End Function

    ''' <summary>
    ''' Sample time in ticks, computed from the index and interval in seconds.
    ''' </summary>
    Private Shared Function GetTicks(ByVal Index As Integer, ByVal FirstDataDate As Date, ByVal Interval As Integer) As Long
        Return FirstDataDate.AddSeconds(Index * Interval).Ticks
    End Function

    ''' <summary>
    ''' Earliest FirstDate over all loaded channels, reduced to its date; with no channels the
    ''' default Date value is returned.
    ''' </summary>
    Public Overrides ReadOnly Property OldestDate() As Date
        Get
            If MemberList Is Nothing OrElse MemberList.Count = 0 Then Return Nothing

            Dim d As Date = Date.MaxValue

            For Each m As ClassDataMiniMember In MemberList
                If m.FirstDate < d Then d = m.FirstDate
            Next

            Return d.Date
        End Get
    End Property

    ''' <summary>
    ''' Latest LastDate over all loaded channels, reduced to its date.
    ''' </summary>
    Public Overrides ReadOnly Property NewestDate() As Date
        Get
            If MemberList Is Nothing OrElse MemberList.Count = 0 Then Return Nothing

            Dim d As Date = Date.MinValue

            For Each m As ClassDataMiniMember In MemberList
                If d < m.LastDate Then d = m.LastDate
            Next

            Return d.Date

        End Get
    End Property


    ''' <summary>
    ''' Over the given members only, each looked up in MemberList: the earliest last-sample date,
    ''' reduced to its date part.
    ''' </summary>
    Public Overrides Function GetSmallestNewDate(ByVal MemberList As List(Of ClassRecMember)) As Date
        If MemberList Is Nothing OrElse MemberList.Count = 0 Then Return Nothing

        Dim d As Date = Date.MaxValue

        For Each rm As ClassRecMember In MemberList
            Dim m As ClassDataMiniMember = SearchDataMiniMember(rm)
            If m.LastDate < d Then d = m.LastDate
        Next

        Return d.Date
    End Function

    ''' <summary>
    ''' Over the given members only: the latest last-sample date, reduced to its date part.
    ''' </summary>
    Public Overrides Function GetBiggestNewDate(ByVal MemberList As List(Of ClassRecMember)) As Date
        If MemberList Is Nothing OrElse MemberList.Count = 0 Then Return Nothing

        Dim d As Date = Date.MinValue

        For Each rm As ClassRecMember In MemberList
            Dim m As ClassDataMiniMember = SearchDataMiniMember(rm)
            If d < m.LastDate Then d = m.LastDate
        Next

        Return d.Date
    End Function

    ''' <summary>
    ''' Over the given members only: the earliest first-sample date, reduced to its date part.
    ''' </summary>
    Public Overrides Function GetSmallestOldDate(ByVal MemberList As List(Of ClassRecMember)) As Date
        If MemberList Is Nothing OrElse MemberList.Count = 0 Then Return Nothing

        Dim d As Date = Date.MaxValue

        For Each rm As ClassRecMember In MemberList
            Dim m As ClassDataMiniMember = SearchDataMiniMember(rm)
            If m.FirstDate < d Then d = m.FirstDate
        Next

        Return d.Date
    End Function

    Public Overrides ReadOnly Property ReadFileFullName() As String
        Get
            Return FileName
        End Get
    End Property

End Class
