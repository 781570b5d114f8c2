''' <summary>
''' Writes big-endian values by byte-swapping each value first and passing it to the base writer,
''' whose little-endian output then lands in big-endian order on a little-endian host. Short,
''' UShort, Integer and Single are swapped, while UInteger and Double only raise a failed assertion
''' and write nothing.
''' </summary>
Public Class BinaryWriterBE
    Inherits System.IO.BinaryWriter

    '***************************************************************
    'Constructors
    '***************************************************************
    Public Sub New(ByVal s As IO.Stream)
        MyBase.New(s)
    End Sub

    '***************************************************************
    'Methods
    '***************************************************************
    'Endian変換
    Private Function ConvEndian(ByVal b() As Byte) As Byte()
        Dim Max As Integer = b.GetUpperBound(0)
        Dim i As Integer
        Dim c(Max) As Byte

        For i = 0 To b.GetUpperBound(0)
            c(i) = b(Max - i)
        Next
        Return c
    End Function
    Private Function Conv4ByteEndian(ByVal i As Integer) As Integer
        ' The masks clear the sign bits that the arithmetic right shift copies in. Example:
        ' &H11223344 becomes &H44332211.
        Return (i << 24) Or ((i << 8) And &HFF0000) Or ((i >> 8) And &HFF00) Or ((i >> 24) And &HFF)
    End Function
    Private Function Conv4ByteEndianMC(ByVal s As Single) As Single
        ' Reinterprets the float's host-order bytes in reverse through ToSingle, so the base
        ' writer emits them in big-endian order.
        Dim b As Byte() = BitConverter.GetBytes(s)
        Return ToSingle(b, 0)
    End Function
    Private Function Conv2ByteEndian(ByVal s As Short) As Short
        ' The masked high byte moves down and the shifted low byte moves up, dropping its upper
        ' bits. The two parts never overlap, so the sum stays in range. Example: &H1234 becomes
        ' &H3412.
        Return ((s >> 8) And &HFF) + (s << 8)
    End Function
    Private Function Conv2ByteEndian(ByVal s As UShort) As UShort
        Return ((s >> 8) And &HFF) + (s << 8)
    End Function

    ''' <summary>
    ''' Reads the four bytes starting at StartIndex in reverse order and decodes them as a Single.
    ''' </summary>
    Private Shadows Function ToSingle(ByVal Bytes() As Byte, ByVal StartIndex As Integer) As Single
        Dim Buffer(3) As Byte

        For idx As Integer = 0 To 3
            Buffer(idx) = Bytes(StartIndex + 3 - idx)
        Next

        Return System.BitConverter.ToSingle(Buffer, 0)
    End Function

    '***************************************************************
    'Overloads Methods
    '***************************************************************
    Public Overloads Overrides Sub Write(ByVal value As Short)
        MyBase.Write(Conv2ByteEndian(value))
    End Sub
    Public Overloads Overrides Sub Write(ByVal value As UShort)
        MyBase.Write(Conv2ByteEndian(value))
    End Sub
    Public Overloads Overrides Sub Write(ByVal value As Integer)
        MyBase.Write(Conv4ByteEndian(value))
    End Sub
    Public Overloads Overrides Sub Write(ByVal value As UInteger)
        System.Diagnostics.Trace.Assert(False, "Write(UInteger) Not Support!")
    End Sub
    Public Overloads Overrides Sub Write(ByVal value As Double)
        System.Diagnostics.Trace.Assert(False, "Write(Double) Not Support!")
    End Sub
    Public Overloads Overrides Sub Write(ByVal value As Single)
        MyBase.Write(Conv4ByteEndianMC(value))
    End Sub
    ''' <summary>
    ''' Writes the buffer as is, in its original byte order.
    ''' </summary>
    Public Overloads Overrides Sub Write(ByVal buffer As Byte())
        MyBase.Write(buffer)
    End Sub
End Class
