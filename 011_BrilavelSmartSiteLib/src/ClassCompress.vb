' Packs files or folders into LZH archives by building a command line for the unlha32 library and
' passing it to its Unlha entry point. The public LhaArchive overloads first copy the inputs into
' an SSUWork folder under the system temp path, which is wiped and recreated on each copy. They
' then delete any old archive and archive everything in that work folder through
' LhaWorkFolderArchive and the private five-argument LhaArchive. FolderCompress skips the copy and
' archives the given folder in place. Failures return False or Nothing and leave a localized
' reason in the shared CompressErrMessage, with library return codes turned into text by
' ErrorMessage_Unlha32.
Imports System.Runtime.InteropServices
Imports CommonResources = Brilavel.SmartSite.Lib.My.Resources


''' <summary>
''' All members are Shared, so the temp work folder and the error message are one per process and
''' shared by every caller; a copy followed by its archive step must not overlap with another
''' caller's copy, because each copy deletes the work folder first.
''' </summary>
Public Class ClassCompress

    ' 作業を行うためのフォルダです。このフォルダ内にあるファイルを処理するように変更する
    Const SSUWorkFolder = "SSUWork"
    ' エラーメッセージ用
    Private Shared _CompressErrMessage As String

    ''' <summary>
    ''' Holds the reason for the most recent failure of any shared method here. Only the constructor
    ''' resets it to empty; the shared methods only assign it when they fail, so a caller should
    ''' read it right after a False or Nothing result.
    ''' </summary>
    Public Shared ReadOnly Property CompressErrMessage() As String
        Get
            Return _CompressErrMessage
        End Get
    End Property

    ' 初期化
    Public Sub New()
        ' Clears the shared message for every caller, not just this instance, because the backing
        ' field is Shared.
        _CompressErrMessage = String.Empty
    End Sub

    ' フォルダの完全圧縮を行います
    Public Shared Function FolderCompress(ByVal Folder As String) As String
        ' Archives the folder directly, with no copy to the work folder, and returns the archive
        ' path, or Nothing when the folder is missing or archiving fails.
        Dim zipfile As String

        If Not IO.Directory.Exists(Folder) Then Return Nothing
        ' The archive is a sibling of the folder, named after it. For example, "C:\Data\Out\"
        ' loses its trailing backslash and becomes "C:\Data\Out.lzh".
        zipfile = DelDirSeparator(Folder) & ".lzh"
        ' Passing Folder as the base makes the library take "*.*" relative to that folder instead
        ' of the temp work folder. No existing archive is deleted first here, unlike the
        ' LhaArchive overloads.
        If LhaWorkFolderArchive(zipfile, Folder) Then
            Return zipfile
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Builds the same kind of command line as the main LhaArchive path, but with fixed paths and
    ''' file list. It reports a failure in a message box instead of through CompressErrMessage.
    ''' </summary>
    Private Shared Function LhaArchivetest() As Boolean
        Dim fname As String
        Dim baselist As List(Of String)
        Dim baseFolder As String
        Dim lzhfile As String
        Dim resule As Int32

        Dim command As String = "u"
        Dim opt As String = "-a1 -x1 -r1"


        lzhfile = "D:\work\D28_22_01.lzh"
        baseFolder = "D:\Temp\"

        baselist = New List(Of String)
        baselist.Add("Y2007_11\D28_22_01.csv")
        baselist.Add("Y2007_11\D28_22_11.csv")
        baselist.Add("Y2007_11\D28_89_63.csv")
        baselist.Add("Y2007_12\D28_22_01.csv")
        baselist.Add("Y2007_12\D28_22_11.csv")
        baselist.Add("Y2007_12\D28_89_63.csv")


        fname = MakeArchiveFiles(baselist)
        If fname.Equals(String.Empty) Then

        End If
        ' The library call returns 0 on success; any other value is looked up by
        ' ErrorMessage_Unlha32 for the message text.
        resule = Unlha(0, String.Format("{0} {1} {2} {3} {4}", command, opt, lzhfile, AddDQuotesToFileName(baseFolder), fname), Nothing, 0)
        If Not resule = 0 Then MsgBox(CommonResources.Res_ClassCompress.Res_Message1 & ErrorMessage_Unlha32(resule))
        Return resule = 0

    End Function

    ' 圧縮するファイルの性質を自動振り分け（ワークフォルダを経由する）
    Public Shared Function LhaArchive(ByVal archiveFiles As List(Of String)) As Boolean
        ' Without a base subfolder, the files are copied straight into the work folder's root, and
        ' the archive is named after the first file's folder.
        Return LhaArchive(String.Empty, archiveFiles)
    End Function

    Public Shared Function LhaArchive(ByVal arcFolder As String) As Boolean
        ' Without a base subfolder, the folder's contents are copied straight into the work
        ' folder's root.
        Return LhaArchive(String.Empty, arcFolder)
    End Function

    ''' <summary>
    ''' Copies the listed files into the work folder, optionally under a BaseDir subfolder. It
    ''' removes any earlier archive with the target name, then archives the whole work folder.
    ''' </summary>
    Public Shared Function LhaArchive(ByVal BaseDir As String, ByVal archiveFiles As List(Of String)) As Boolean
        Dim lzhfile As String

        If archiveFiles Is Nothing Then Return False

        ' まずは共用フォルダに移動
        If CopytoWorkFolder(BaseDir, archiveFiles) = True Then
            'OK
        Else
            _CompressErrMessage = CommonResources.Res_ClassCompress.Res_Messages70
            Return False
        End If
        ' Archive naming depends on BaseDir. With files in "C:\Data\A\" and an empty BaseDir, the
        ' result is "C:\Data\A.lzh". With BaseDir "Sub", it is "C:\Data\A\Sub.lzh". Only the first
        ' list entry decides the location.
        If BaseDir.Equals(String.Empty) Then
            lzhfile = DelDirSeparator(System.IO.Path.GetDirectoryName(archiveFiles(0))) & ".lzh"
        Else
            lzhfile = IO.Path.Combine(System.IO.Path.GetDirectoryName(archiveFiles(0)), BaseDir & ".lzh")
        End If

        Try
            ' An existing archive is removed so the new one holds only this run's files. If it
            ' cannot be deleted, for example because it is locked, the method stops with message
            ' 71.
            If My.Computer.FileSystem.FileExists(lzhfile) Then My.Computer.FileSystem.DeleteFile(lzhfile)
        Catch ex As Exception
            _CompressErrMessage = CommonResources.Res_ClassCompress.Res_Messages71
            Return False
        End Try

        ' The files now sit only in the temp work folder, so the archive is taken from there, not
        ' from their original locations.
        Return LhaWorkFolderArchive(lzhfile)

    End Function

    ' 圧縮するファイルの性質を自動振り分け（ワークフォルダを経由する）
    Public Shared Function LhaArchive(ByVal BaseDir As String, ByVal arcFolder As String) As Boolean
        ' Folder form of the overload above: the folder's contents are copied into the work
        ' folder, optionally under BaseDir.
        Dim lzhfile As String

        If String.IsNullOrEmpty(arcFolder) Then Return False

        ' まずは共用フォルダに移動
        If CopytoWorkFolder(BaseDir, arcFolder) = True Then
            'OK
        Else
            _CompressErrMessage = CommonResources.Res_ClassCompress.Res_Messages72
            Return False
        End If
        ' The archive sits beside the source folder. For example, "C:\Data\Out" gives
        ' "C:\Data\Out.lzh", whatever BaseDir is.
        lzhfile = DelDirSeparator(arcFolder) & ".lzh"

        Try
            ' Deleting first keeps entries from an older archive out of the new one; a failure to
            ' delete is reported as message 73.
            If My.Computer.FileSystem.FileExists(lzhfile) Then My.Computer.FileSystem.DeleteFile(lzhfile)
        Catch ex As Exception
            _CompressErrMessage = CommonResources.Res_ClassCompress.Res_Messages73
            Return False
        End Try

        Return LhaWorkFolderArchive(lzhfile)

    End Function

    ' 作業フォルダをLZH圧縮する（*.*)
    Private Shared Function LhaWorkFolderArchive(ByVal LzhFile As String, Optional ByVal BaseFolder As String = Nothing) As Boolean
        'Option string const value
        Dim lzhCmd As String = "u"
        ' These command and option strings go to the library unchanged. FolderCompress and the
        ' work-folder path both use the same fixed pair.
        Dim lzhOpt As String = "-a1 -x1 -r1"
        Dim arcfiles As List(Of String)

        If BaseFolder Is Nothing Then
            ' The default base is the same work folder that CopytoWorkFolder fills, so this must
            ' run after a successful copy.
            BaseFolder = IO.Path.Combine(IO.Path.GetTempPath, SSUWorkFolder)
        End If
        arcfiles = New List(Of String)
        ' A single wildcard entry, resolved by the library against the base folder, takes in
        ' whatever the copy step left there.
        arcfiles.Add("*.*")
        ' The trailing backslash marks the base as a directory in the command line. For example,
        ' "C:\Temp\SSUWork" becomes "C:\Temp\SSUWork\".
        Return LhaArchive(lzhCmd, lzhOpt, LzhFile, AddDirSeparator(BaseFolder), arcfiles)
    End Function

    ' LHA圧縮する
    Private Shared Function LhaArchive(ByVal strCommand As String, _
                                       ByVal strOption As String, _
                                       ByVal Lzhfile As String, _
                                       ByVal BaseDir As String, _
                                      ByVal archiveFiles As List(Of String)) As Boolean
        ' Core archive call. It checks that the library can be loaded and is idle, turns the file
        ' list into text, and runs a single command line through Unlha.
        Dim relValue As Integer
        Dim ftList As String

        If archiveFiles Is Nothing Then Return False

        ' Unlha関数が使用可能かどうかのチェック
        Try
            ' Calling a Declare function whose DLL cannot be loaded throws, so this call doubles
            ' as a check that unlha32 is present. The version is only written to the console.
            Dim ver As UInt16 = UnlhaGetVersion()
            Console.WriteLine(CommonResources.Res_ClassCompress.Res_Version, ver)
        Catch ex As Exception
            _CompressErrMessage = CommonResources.Res_ClassCompress.Res_Messages74
            Return False
        End Try

        ' Unlha関数が実行中でないことをチェック
        If UnlhaGetRunning() Then
            _CompressErrMessage = CommonResources.Res_ClassCompress.Res_Messages75
            Return False
        End If

        ' 設定されたファイルが存在するかのチェックを行い、文字列へ変換する
        ftList = String.Empty
        ' An empty result, from an empty list, means there is nothing to archive and is treated as
        ' a failure.
        ftList = MakeArchiveFiles(archiveFiles)
        If ftList.Equals(String.Empty) Then
            _CompressErrMessage = CommonResources.Res_ClassCompress.Res_Messages76
            Return False
        End If

        ' 圧縮の実行をする
        relValue = Unlha(0, String.Format("{0} {1} {2} {3} {4}", strCommand, strOption, AddDQuotesToFileName(Lzhfile), _
                                                         AddDQuotesToFileName(BaseDir), ftList), Nothing, 0)
        ' A nonzero code is appended to message 77 as readable text, so the caller sees both the
        ' stage and the library's reason.
        If Not relValue = 0 Then
            _CompressErrMessage = CommonResources.Res_ClassCompress.Res_Messages77 & ErrorMessage_Unlha32(relValue)
            Return False
        Else
            Return relValue = 0
        End If

    End Function

    ' 作業領域にファイルのコピー
    Private Shared Function CopytoWorkFolder(ByVal archiveFiles As List(Of String)) As Boolean

        ' Delegates with an empty BaseDir, which puts the files at the root of the work folder.
        Return CopytoWorkFolder(String.Empty, archiveFiles)

    End Function

    ' 作業領域にファイルのコピー
    Private Shared Function CopytoWorkFolder(ByVal BaseDir As String, ByVal archiveFiles As List(Of String)) As Boolean
        ' Copies each listed file into the freshly emptied work folder, or into a BaseDir
        ' subfolder of it. It stops at the first file that cannot be copied.
        Dim workFolder As String
        Dim destFolder As String
        Dim destFile As String

        If archiveFiles Is Nothing Then Return False

        ' Joins the temp path to the folder name, adding a backslash only when GetTempPath lacks
        ' one. For example, "C:\Temp\" gives "C:\Temp\SSUWork".
        workFolder = AddDirSeparator(IO.Path.GetTempPath) & SSUWorkFolder

        ' 作業領域の初期化
        Try
            ' Deleting the whole work folder, with its contents, ensures the archive step's "*.*"
            ' picks up only this call's files. Any earlier run's leftovers are lost here.
            If My.Computer.FileSystem.DirectoryExists(workFolder) Then
                My.Computer.FileSystem.DeleteDirectory(workFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If
            My.Computer.FileSystem.CreateDirectory(workFolder)
        Catch e As Exception
            _CompressErrMessage = CommonResources.Res_ClassCompress.Res_Messages78
            Return False
        End Try

        ' コピー先フォルダの設定
        If String.IsNullOrEmpty(BaseDir) Then
            ' The trailing separator lets file names be appended straight onto destFolder.
            destFolder = AddDirSeparator(workFolder)
        Else
            ' BaseDir is appended as a relative name under the work folder, for example
            ' "…\SSUWork\Sub", and created if it is absent.
            destFolder = AddDirSeparator(workFolder) & BaseDir
            If Not My.Computer.FileSystem.DirectoryExists(destFolder) Then
                My.Computer.FileSystem.CreateDirectory(destFolder)
            End If
            destFolder = AddDirSeparator(destFolder)
        End If

        ' ファイルのコピー処理
        For Each orgfile As String In archiveFiles

            ' Only the file name is kept, so the source folders are flattened. Two sources such as
            ' "A\x.csv" and "B\x.csv" both map to one destination, and the later one replaces the
            ' earlier because overwrite is True.
            destFile = IO.Path.Combine(destFolder, IO.Path.GetFileName(orgfile))

            Try
                ' Any copy error, such as a missing source or a locked file, ends the loop. Files
                ' already copied stay in the work folder.
                My.Computer.FileSystem.CopyFile(orgfile, destFile, True)
            Catch ex As Exception
                _CompressErrMessage = CommonResources.Res_ClassCompress.Res_Messages79
                Return False
            End Try
        Next

        Return True
    End Function

    ' 作業領域にフォルダのコピー
    Private Shared Function CopytoWorkFolder(ByVal arcFolder As String) As Boolean

        ' Delegates with an empty BaseDir, so the folder's contents land at the work folder root.
        Return CopytoWorkFolder(String.Empty, arcFolder)

    End Function

    ' 作業領域にフォルダのコピー
    Private Shared Function CopytoWorkFolder(ByVal BaseDir As String, ByVal arcFolder As String) As Boolean
        ' Folder version of the copy step. It resets the work folder, picks the target folder, and
        ' copies the whole source folder tree in one call.
        Dim workFolder As String
        Dim destFolder As String

        If String.IsNullOrEmpty(arcFolder) Then Return False

        ' Builds the same work folder path as the file version, so both copy paths and
        ' LhaWorkFolderArchive agree on one location.
        workFolder = AddDirSeparator(IO.Path.GetTempPath) & SSUWorkFolder

        ' 作業領域の初期化
        Try
            ' The work folder is emptied before every folder copy as well, for the same reason as
            ' in the file version.
            If My.Computer.FileSystem.DirectoryExists(workFolder) Then
                My.Computer.FileSystem.DeleteDirectory(workFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If
            My.Computer.FileSystem.CreateDirectory(workFolder)
        Catch e As Exception
            _CompressErrMessage = CommonResources.Res_ClassCompress.Res_Messages78
            Return False
        End Try

        ' コピー先フォルダの設定
        If String.IsNullOrEmpty(BaseDir) Then
            destFolder = AddDirSeparator(workFolder)
        Else
            ' With a BaseDir, the copied tree goes under "SSUWork\BaseDir\" instead of the work
            ' folder root.
            destFolder = AddDirSeparator(workFolder) & BaseDir
            If Not My.Computer.FileSystem.DirectoryExists(destFolder) Then
                My.Computer.FileSystem.CreateDirectory(destFolder)
            End If
            destFolder = AddDirSeparator(destFolder)
        End If

        ' CopyDirectory copies the contents of arcFolder into destFolder. A failure anywhere in
        ' the tree is reported as message 80.
        Try
            ' フォルダのコピー処理
            My.Computer.FileSystem.CopyDirectory(arcFolder, destFolder)
        Catch ex As Exception
            _CompressErrMessage = CommonResources.Res_ClassCompress.Res_Messages80
            Return False
        End Try
        Return True
    End Function

    ' 圧縮ファイル文字列をセットする関数
    Private Shared Function MakeArchiveFiles(ByVal strfiles As List(Of String)) As String
        ' Turns the file list into the file argument of the command line: each name is optionally
        ' quoted, preceded by a space and followed by a line break.
        Dim files As String = String.Empty

        ' Nothing and an empty list both give an empty string, which LhaArchive treats as "no
        ' files".
        If strfiles Is Nothing Then Return String.Empty

        For Each fil As String In strfiles
            files &= " " & AddDQuotesToFileName(fil) & vbCrLf
        Next
        ' Trim drops the leading space. For example, a list of "a.csv" and "b c.csv" gives
        ' "a.csv", a line break, then a space and "\"b c.csv\"" with its line break.
        Return Trim(files)

    End Function


    ' 空白またはカンマを含むファイル名をダブルクォートで囲む関数
    Private Shared Function AddDQuotesToFileName(ByVal strFileName As String) As String
        ' A space or a comma would split the name into separate arguments on the command line. For
        ' example, "my file.csv" becomes "\"my file.csv\"", while "data.csv" is returned
        ' unchanged.
        If InStr(strFileName, " ") > 0 Or InStr(strFileName, ",") > 0 Then
            Return """" & strFileName & """"
        Else
            Return strFileName
        End If
    End Function

    ' ディレクトリの後に\をつける関数
    Private Shared Function AddDirSeparator(ByVal strPathName As String) As String

        ' Trailing spaces are trimmed before testing. For example, "C:\Temp" gives "C:\Temp\", and
        ' "C:\Temp\ " gives "C:\Temp\", so the separator is never doubled.
        If Right(RTrim(strPathName), 1) = "\" Then
            AddDirSeparator = RTrim(strPathName)
        Else
            AddDirSeparator = RTrim(strPathName) & "\"
        End If

    End Function

    ' ディレクトリの後の\をとる関数
    Private Shared Function DelDirSeparator(ByVal strPathName As String) As String
        ' Trailing spaces are trimmed first, then one final backslash is removed if present. For
        ' example, "C:\Data\Out\ " gives "C:\Data\Out". Only a single backslash is stripped.
        If Right(RTrim(strPathName), 1) <> "\" Then
            Return RTrim(strPathName)
        Else
            ' Left keeps every character except the last, which at this point is the backslash.
            Return Left(RTrim(strPathName), RTrim(strPathName).Length - 1)
        End If

    End Function

    ' ダイナミックリンクエラーコード取得関数
    Private Shared Function ErrorMessage_Unlha32(ByVal errCode As Long) As String

        ' Maps each named library code to a localized message. ERROR_GET_POINT and ERROR_SET_POINT
        ' share one text, 0 has its own message, and any code not listed falls to message 69.
        Select Case errCode

            Case ERROR_DISK_SPACE
                Return CommonResources.Res_ClassCompress.Res_Messages1

            Case ERROR_READ_ONLY
                Return CommonResources.Res_ClassCompress.Res_Messages2

            Case ERROR_USER_SKIP
                Return CommonResources.Res_ClassCompress.Res_Messages3

            Case ERROR_UNKNOWN_TYPE
                Return CommonResources.Res_ClassCompress.Res_Messages4

            Case ERROR_FILE_CRC
                Return CommonResources.Res_ClassCompress.Res_Messages5

            Case ERROR_FILE_OPEN
                Return CommonResources.Res_ClassCompress.Res_Messages6

            Case ERROR_MORE_FRESH
                Return CommonResources.Res_ClassCompress.Res_Messages7

            Case ERROR_NOT_EXIST
                Return CommonResources.Res_ClassCompress.Res_Messages8

            Case ERROR_ALREADY_EXIST
                Return CommonResources.Res_ClassCompress.Res_Messages9

            Case ERROR_MAKEDIRECTORY
                Return CommonResources.Res_ClassCompress.Res_Messages10

            Case ERROR_CANNOT_WRITE
                Return CommonResources.Res_ClassCompress.Res_Messages11

            Case ERROR_HUFFMAN_CODE
                Return CommonResources.Res_ClassCompress.Res_Messages12

            Case ERROR_HEADER_CRC
                Return CommonResources.Res_ClassCompress.Res_Messages13

            Case ERROR_HEADER_BROKEN
                Return CommonResources.Res_ClassCompress.Res_Messages14

            Case ERROR_ARC_FILE_OPEN
                Return CommonResources.Res_ClassCompress.Res_Messages15

            Case ERROR_NOT_ARC_FILE
                Return CommonResources.Res_ClassCompress.Res_Messages16

            Case ERROR_CANNOT_READ
                Return CommonResources.Res_ClassCompress.Res_Messages17

            Case ERROR_FILE_STYLE
                Return CommonResources.Res_ClassCompress.Res_Messages18

            Case ERROR_COMMAND_NAME
                Return CommonResources.Res_ClassCompress.Res_Messages19

            Case ERROR_MORE_HEAP_MEMORY
                Return CommonResources.Res_ClassCompress.Res_Messages20

            Case ERROR_ENOUGH_MEMORY
                Return CommonResources.Res_ClassCompress.Res_Messages21

            Case ERROR_ALREADY_RUNNING
                Return CommonResources.Res_ClassCompress.Res_Messages22

            Case ERROR_USER_CANCEL
                Return CommonResources.Res_ClassCompress.Res_Messages23

            Case ERROR_HARC_ISNOT_OPENED
                Return CommonResources.Res_ClassCompress.Res_Messages24

            Case ERROR_NOT_SEARCH_MODE
                Return CommonResources.Res_ClassCompress.Res_Messages25

            Case ERROR_NOT_SUPPORT
                Return CommonResources.Res_ClassCompress.Res_Messages26

            Case ERROR_TIME_STAMP
                Return CommonResources.Res_ClassCompress.Res_Messages27

            Case ERROR_TMP_OPEN
                Return CommonResources.Res_ClassCompress.Res_Messages28

            Case ERROR_LONG_FILE_NAME
                Return CommonResources.Res_ClassCompress.Res_Messages29

            Case ERROR_ARC_READ_ONLY
                Return CommonResources.Res_ClassCompress.Res_Messages30

            Case ERROR_SAME_NAME_FILE
                Return CommonResources.Res_ClassCompress.Res_Messages31

            Case ERROR_NOT_FIND_ARC_FILE
                Return CommonResources.Res_ClassCompress.Res_Messages32

            Case ERROR_RESPONSE_READ
                Return CommonResources.Res_ClassCompress.Res_Messages33

            Case ERROR_NOT_FILENAME
                Return CommonResources.Res_ClassCompress.Res_Messages34

            Case ERROR_TMP_COPY
                Return CommonResources.Res_ClassCompress.Res_Messages35

            Case ERROR_EOF
                Return CommonResources.Res_ClassCompress.Res_Messages36

            Case ERROR_ADD_TO_LARC
                Return CommonResources.Res_ClassCompress.Res_Messages37

            Case ERROR_TMP_BACK_SPACE
                Return CommonResources.Res_ClassCompress.Res_Messages38

            Case ERROR_SHARING
                Return CommonResources.Res_ClassCompress.Res_Messages39

            Case ERROR_NOT_FIND_FILE
                Return CommonResources.Res_ClassCompress.Res_Messages40

            Case ERROR_LOG_FILE
                Return CommonResources.Res_ClassCompress.Res_Messages41

            Case ERROR_NO_DEVICE
                Return CommonResources.Res_ClassCompress.Res_Messages42

            Case ERROR_GET_ATTRIBUTES
                Return CommonResources.Res_ClassCompress.Res_Messages43

            Case ERROR_SET_ATTRIBUTES
                Return CommonResources.Res_ClassCompress.Res_Messages44

            Case ERROR_GET_INFORMATION
                Return CommonResources.Res_ClassCompress.Res_Messages45

            Case ERROR_GET_POINT, ERROR_SET_POINT
                Return CommonResources.Res_ClassCompress.Res_Messages46

            Case ERROR_CONVERT_TIME
                Return CommonResources.Res_ClassCompress.Res_Messages47

            Case ERROR_GET_TIME
                Return CommonResources.Res_ClassCompress.Res_Messages48

            Case ERROR_SET_TIME
                Return CommonResources.Res_ClassCompress.Res_Messages49

            Case ERROR_CLOSE_FILE
                Return CommonResources.Res_ClassCompress.Res_Messages50

            Case ERROR_HEAP_MEMORY
                Return CommonResources.Res_ClassCompress.Res_Messages51

            Case ERROR_HANDLE
                Return CommonResources.Res_ClassCompress.Res_Messages52

            Case ERROR_TIME_STAMP_RANGE
                Return CommonResources.Res_ClassCompress.Res_Messages53

            Case ERROR_MAKE_ARCHIVE
                Return CommonResources.Res_ClassCompress.Res_Messages54

            Case ERROR_NOT_CONFIRM_NAME
                Return CommonResources.Res_ClassCompress.Res_Messages55

            Case ERROR_UNEXPECTED_EOF
                Return CommonResources.Res_ClassCompress.Res_Messages56

            Case ERROR_INVALID_END_MARK
                Return CommonResources.Res_ClassCompress.Res_Messages57

            Case ERROR_INVOLVED_LZH
                Return CommonResources.Res_ClassCompress.Res_Messages58

            Case ERROR_NO_END_MARK
                Return CommonResources.Res_ClassCompress.Res_Messages59

            Case ERROR_HDR_INVALID_SIZE
                Return CommonResources.Res_ClassCompress.Res_Messages60

            Case ERROR_UNKNOWN_LEVEL
                Return CommonResources.Res_ClassCompress.Res_Messages61

            Case ERROR_BROKEN_DATA
                Return CommonResources.Res_ClassCompress.Res_Messages62

            Case ERROR_INVALID_PATH
                Return CommonResources.Res_ClassCompress.Res_Messages63

            Case ERROR_TOO_BIG
                Return CommonResources.Res_ClassCompress.Res_Messages64

            Case ERROR_EXECUTABLE_FILE
                Return CommonResources.Res_ClassCompress.Res_Messages65

            Case ERROR_INVALID_VALUE
                Return CommonResources.Res_ClassCompress.Res_Messages66

            Case ERROR_HDR_EXPLOIT
                Return CommonResources.Res_ClassCompress.Res_Messages67

            Case 0
                Return CommonResources.Res_ClassCompress.Res_Messages68

            Case Else
                Return CommonResources.Res_ClassCompress.Res_Messages69
        End Select

    End Function

#Region "Constant Declarations"

    ''' <summary>
    ''' Return codes of the Unlha call, matched in ErrorMessage_Unlha32. They are declared as Long
    ''' while the call returns Integer, so the code is widened before comparison.
    ''' </summary>
    Private Const ERROR_DISK_SPACE As Long = &H8005&
    Private Const ERROR_READ_ONLY As Long = &H8006&
    Private Const ERROR_USER_SKIP As Long = &H8007&
    Private Const ERROR_UNKNOWN_TYPE As Long = &H8008&
    Private Const ERROR_METHOD As Long = &H8009&
    Private Const ERROR_PASSWORD_FILE As Long = &H800A&
    Private Const ERROR_VERSION As Long = &H800B&
    Private Const ERROR_FILE_CRC As Long = &H800C&
    Private Const ERROR_FILE_OPEN As Long = &H800D&
    Private Const ERROR_MORE_FRESH As Long = &H800E&
    Private Const ERROR_NOT_EXIST As Long = &H800F&
    Private Const ERROR_ALREADY_EXIST As Long = &H8010&
    Private Const ERROR_TOO_MANY_FILES As Long = &H8011&
    Private Const ERROR_MAKEDIRECTORY As Long = &H8012&
    Private Const ERROR_CANNOT_WRITE As Long = &H8013&
    Private Const ERROR_HUFFMAN_CODE As Long = &H8014&
    Private Const ERROR_COMMENT_HEADER As Long = &H8015&
    Private Const ERROR_HEADER_CRC As Long = &H8016&
    Private Const ERROR_HEADER_BROKEN As Long = &H8017&
    Private Const ERROR_ARC_FILE_OPEN As Long = &H8018&
    Private Const ERROR_NOT_ARC_FILE As Long = &H8019&
    Private Const ERROR_CANNOT_READ As Long = &H801A&
    Private Const ERROR_FILE_STYLE As Long = &H801B&
    Private Const ERROR_COMMAND_NAME As Long = &H801C&
    Private Const ERROR_MORE_HEAP_MEMORY As Long = &H801D&
    Private Const ERROR_ENOUGH_MEMORY As Long = &H801E&
    Private Const ERROR_ALREADY_RUNNING As Long = &H801F&
    Private Const ERROR_USER_CANCEL As Long = &H8020&
    Private Const ERROR_HARC_ISNOT_OPENED As Long = &H8021&
    Private Const ERROR_NOT_SEARCH_MODE As Long = &H8022&
    Private Const ERROR_NOT_SUPPORT As Long = &H8023&
    Private Const ERROR_TIME_STAMP As Long = &H8024&
    Private Const ERROR_TMP_OPEN As Long = &H8025&
    Private Const ERROR_LONG_FILE_NAME As Long = &H8026&
    Private Const ERROR_ARC_READ_ONLY As Long = &H8027&
    Private Const ERROR_SAME_NAME_FILE As Long = &H8028&
    Private Const ERROR_NOT_FIND_ARC_FILE As Long = &H8029&
    Private Const ERROR_RESPONSE_READ As Long = &H802A&
    Private Const ERROR_NOT_FILENAME As Long = &H802B&
    Private Const ERROR_TMP_COPY As Long = &H802C&
    Private Const ERROR_EOF As Long = &H802D&
    Private Const ERROR_ADD_TO_LARC As Long = &H802E&
    Private Const ERROR_TMP_BACK_SPACE As Long = &H802F&
    Private Const ERROR_SHARING As Long = &H8030&
    Private Const ERROR_NOT_FIND_FILE As Long = &H8031&
    Private Const ERROR_LOG_FILE As Long = &H8032&
    Private Const ERROR_NO_DEVICE As Long = &H8033&
    Private Const ERROR_GET_ATTRIBUTES As Long = &H8034&
    Private Const ERROR_SET_ATTRIBUTES As Long = &H8035&
    Private Const ERROR_GET_INFORMATION As Long = &H8036&
    Private Const ERROR_GET_POINT As Long = &H8037&
    Private Const ERROR_SET_POINT As Long = &H8038&
    Private Const ERROR_CONVERT_TIME As Long = &H8039&
    Private Const ERROR_GET_TIME As Long = &H803A&
    Private Const ERROR_SET_TIME As Long = &H803B&
    Private Const ERROR_CLOSE_FILE As Long = &H803C&
    Private Const ERROR_HEAP_MEMORY As Long = &H803D&
    Private Const ERROR_HANDLE As Long = &H803E&
    Private Const ERROR_TIME_STAMP_RANGE As Long = &H803F&
    Private Const ERROR_MAKE_ARCHIVE As Long = &H8040&
    Private Const ERROR_NOT_CONFIRM_NAME As Long = &H8041&
    Private Const ERROR_UNEXPECTED_EOF As Long = &H8042&
    Private Const ERROR_INVALID_END_MARK As Long = &H8043&
    Private Const ERROR_INVOLVED_LZH As Long = &H8044&
    Private Const ERROR_NO_END_MARK As Long = &H8045&
    Private Const ERROR_HDR_INVALID_SIZE As Long = &H8046&
    Private Const ERROR_UNKNOWN_LEVEL As Long = &H8047&
    Private Const ERROR_BROKEN_DATA As Long = &H8048&
    Private Const ERROR_INVALID_PATH As Long = &H8049&
    Private Const ERROR_TOO_BIG As Long = &H804A&
    Private Const ERROR_EXECUTABLE_FILE As Long = &H804B&
    Private Const ERROR_INVALID_VALUE As Long = &H804C&
    Private Const ERROR_HDR_EXPLOIT As Long = &H804D&

#End Region


#Region "unlha32.dll Import"

    ' Description: This Fuction Gets the Version Number of UnLha32.DLL
    Private Declare Function UnlhaGetVersion Lib "unlha32" Alias "UnlhaGetVersion" () As UInt16

    ' Description: Tests Whether UnLha32 is Running
    Private Declare Function UnlhaGetRunning Lib "unlha32" Alias "UnlhaGetRunning" () As Boolean

    ' Description: Checks to See if a File is an Archive
    Private Declare Function UnlhaCheckArchive Lib "unlha32" Alias "UnlhaCheckArchive" _
                         (ByVal szFileName As String, ByVal iMode As Integer) As Boolean

    ' Description: This Function Compresses or Uncompresses Many Different Archive Formats
    Private Declare Function Unlha Lib "unlha32" Alias "Unlha" _
     (ByVal hwnd As Integer, ByVal szCmdLine As String, ByVal szOutput As String, ByVal dwSize As Integer) As Integer

#End Region

End Class
