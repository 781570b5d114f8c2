'-------------------------------------------------------------------------------
'   行カウント付きStreamReader
'-------------------------------------------------------------------------------

Public Class StreamReaderEx
    Inherits System.IO.StreamReader

    Private _LineCount As Integer       '読み込んだ行数

    '=============================================================================
    '   プロパティ
    '=============================================================================
    Public ReadOnly Property LineCount() As Integer
        Get
            LineCount = _LineCount
        End Get
    End Property

    '=============================================================================
    '   コンストラクタ
    '=============================================================================
    Public Sub New(ByVal FileName As String, ByVal En As System.Text.Encoding)
        ' FileShare.ReadWrite lets the file open while another process still has it open for
        ' writing.
        MyBase.New(New System.IO.FileStream(FileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite), En)
    End Sub

    '========================================================================================
    '   続きを読む
    '========================================================================================
    Public Overrides Function ReadLine() As String
        ' The count rises after the read, and only when a line is returned, so a call at end of
        ' stream, which returns Nothing, is not counted.
        ReadLine = MyBase.ReadLine()
        If ReadLine IsNot Nothing Then _LineCount += 1
    End Function

End Class
