''' <summary>
''' Reads big-endian numbers from a memory stream. Each overridden read takes its exact byte count
''' from the base reader, reverses it through ConvEndian and decodes it with BitConverter, which
''' uses host byte order, so values come out right on a little-endian host.
''' </summary>
Public Class BinaryReaderBE
    Inherits System.IO.BinaryReader

    '***************************************************************
    'Constructor
    '***************************************************************
    Public Sub New(ByVal m As System.IO.MemoryStream)
        MyBase.New(m)
    End Sub

    '***************************************************************
    'Method
    '***************************************************************
    'Endian変換
    Private Function ConvEndian(ByVal b() As Byte) As Byte()
        ' Returns a reversed copy and leaves the input untouched; an empty array has upper bound
        ' -1, so the copy is empty too.
        Dim Max As Integer = b.GetUpperBound(0)
        Dim i As Integer
        Dim c(Max) As Byte

        For i = 0 To b.GetUpperBound(0)
            c(i) = b(Max - i)
        Next
        Return c
    End Function

    '***************************************************************
    'Overrides Method
    '***************************************************************
    Public Overrides Function ReadInt16() As Short
        ' Example: bytes 12 34 become 34 12, which BitConverter decodes as &H1234 on a
        ' little-endian host. If the stream ends early, ReadBytes returns fewer bytes and
        ' BitConverter throws because the array is too short.
        Return System.BitConverter.ToInt16(ConvEndian(MyBase.ReadBytes(2)), 0)
    End Function
    Public Overrides Function ReadUInt16() As UShort
        Return System.BitConverter.ToUInt16(ConvEndian(MyBase.ReadBytes(2)), 0)
    End Function
    Public Overrides Function ReadInt32() As Integer
        Return System.BitConverter.ToInt32(ConvEndian(MyBase.ReadBytes(4)), 0)
    End Function
    Public Overrides Function ReadUInt32() As UInteger
        Return System.BitConverter.ToUInt32(ConvEndian(MyBase.ReadBytes(4)), 0)
    End Function
    Public Overrides Function ReadSingle() As Single
        Return System.BitConverter.ToSingle(ConvEndian(MyBase.ReadBytes(4)), 0)
    End Function
    Public Overrides Function ReadDouble() As Double
        Return System.BitConverter.ToDouble(ConvEndian(MyBase.ReadBytes(8)), 0)
    End Function
End Class
