' Decides whether Excel template files can be used by checking their extensions and, when a file
' needs a newer format, whether that newer Excel is available. The availability check creates an
' Excel object through HiExcel only once and keeps the result in a shared cache, which both
' IsTempleteFileEnabled overloads reuse. Option Compare Text makes the Select Case extension match
' case-insensitive, so ".XLTX" counts as ".xltx".
Option Compare Text
Option Strict On
Option Explicit On

Public Class ClassExcelCheck
    'Excel 2007 インストールされていればTrue
    Private Shared iExcel2007Installed As Integer '0:未
    ''' <summary>
    ''' The Shared cache means the Excel object is created at most once per process. After the first
    ''' call the field is -1 (creation failed), 2000 or 2007, and only 2007 returns True.
    ''' </summary>
    Private Shared Function IsExcel2007Installed() As Boolean
        '2010/7/27
        If iExcel2007Installed = 0 Then
            Dim 証明書Obj As HiExcel.ClassExcel
            証明書Obj = New HiExcel.ClassExcelClass
            If 証明書Obj.CreateExcelObject(True) = 0 Then
                ' A failure is cached as -1 so later calls neither retry nor return True.
                iExcel2007Installed = -1
            Else
                iExcel2007Installed = CInt(IIf(証明書Obj.IsExcel2007(), 2007, 2000))
                Call 証明書Obj.DisposeExcelObject(True)
            End If
            ' The COM wrapper is released on both paths (the stand-in in stubs/HiExcel is no COM object).
            If System.Runtime.InteropServices.Marshal.IsComObject(証明書Obj) Then Call System.Runtime.InteropServices.Marshal.ReleaseComObject(証明書Obj)
        End If
        Return iExcel2007Installed = 2007
    End Function

    Public Shared Function IsTempleteFileEnabled(ByVal FileName As String, Optional ByVal fMsg As Boolean = True) As Boolean
        ' Files with any other extension pass without creating Excel.
        If IsFileExtentionExcel2007(FileName) = False Then Return True
        If IsExcel2007Installed() Then Return True
        If fMsg Then
            [Lib].ModuleSystem.AppMsgBox(Res_ClassExcelReport.Res_Not2007, MsgBoxStyle.Exclamation)
        End If

        Return False
    End Function

    ''' <summary>
    ''' Stops at the first file that fails the single-file check. It then rejects lists that mix
    ''' .xltx/.xltm files with other extensions, and that message is shown whatever fMsg is. An
    ''' empty list returns True.
    ''' </summary>
    Public Shared Function IsTempleteFileEnabled(ByVal FileList As List(Of String), Optional ByVal fMsg As Boolean = True) As Boolean
        Dim b2003 As Boolean
        Dim b2007 As Boolean

        For Each Filename As String In FileList
            If IsTempleteFileEnabled(Filename, fMsg) = False Then Return False

            If IsFileExtentionExcel2007(Filename) Then
                b2007 = True
            Else
                b2003 = True
            End If
        Next
        If b2003 AndAlso b2007 Then
            [Lib].ModuleSystem.AppMsgBox(Res_ControlReport.Res_SameExt, MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function

    ''' <summary>ファイル名の拡張子からExcel2007のファイル必要なら給Trueを返します。</summary>
    ''' <param name="FileName">ClassOneReportSetting.StructTemplete.FileName</param>
    Public Shared Function IsFileExtentionExcel2007(ByVal FileName As String) As Boolean
        '2010/4/30mod
        Select Case System.IO.Path.GetExtension(FileName)
            ' GetExtension returns the extension with its dot, so "a.xltx" yields ".xltx".
            Case ".xltx", ".xltm"
                Return True
            Case Else
                Return False
        End Select
    End Function
End Class
