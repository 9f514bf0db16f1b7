Imports System.IO

Module basFile
    ''' <summary>
    ''' フォルダとファイル名をつなぐ.ファイル名が絶対パスの時はファイル名のまま(Path.Combine)
    ''' </summary>
    Public Function pAdd_PathFile(ByVal strPath As String, ByVal strFile As String) As String
        ' Path.Combine throws if either argument is Nothing.
        Return Path.Combine(strPath, strFile)
    End Function

    Public Function pAdd_PathFileNet(ByVal strPath As String, ByVal strFile As String) As String
        Return Path.Combine(strPath, strFile)
    End Function

    ''' <summary>
    ''' ファイルの存在チェック
    ''' </summary>
    Public Function pChk_File(ByVal strPathFile As String) As basComm.eRetCode
        ' File.Exists returns False, not an error, for a folder, an invalid path or Nothing.
        If File.Exists(strPathFile) Then Return basComm.eRetCode.ok
        Return basComm.eRetCode.failed
    End Function

    ''' <summary>
    ''' ファイル削除.失敗時はrMessageに理由
    ''' </summary>
    Public Function pFileDelete(ByVal strPathFile As String, ByRef rMessage As String) As basComm.eRetCode
        Try
            ' File.Delete does not throw when the file is absent, so a missing file still returns
            ' ok; rMessage is set only on failure.
            File.Delete(strPathFile)
            Return basComm.eRetCode.ok
        Catch ex As Exception
            rMessage = ex.Message
            Return basComm.eRetCode.failed
        End Try
    End Function

    ''' <summary>
    ''' ファイル名の変更.失敗時、bolPutMessageならメッセージを表示
    ''' </summary>
    Public Function pFileRename(ByVal strFrom As String, ByVal strTo As String, ByVal bolPutMessage As Boolean) As basComm.eRetCode
        Try
            ' File.Move throws if strTo already exists, which ends in the failed branch.
            File.Move(strFrom, strTo)
            Return basComm.eRetCode.ok
        Catch ex As Exception
            If bolPutMessage Then
                MessageBox.Show("ファイル名の変更に失敗しました." & vbCrLf & " " & ex.Message, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Return basComm.eRetCode.failed
        End Try
    End Function

    ''' <summary>
    ''' フォルダ作成(既にある時は何もしない)
    ''' </summary>
    Public Sub pCreateFolder(ByVal strPath As String)
        ' CreateDirectory also creates any missing parent folders and does nothing if the folder
        ' exists.
        Directory.CreateDirectory(strPath)
    End Sub

    ''' <summary>
    ''' 拡張子(ドットなし) 例:a.jpg → jpg
    ''' </summary>
    Public Function pGetFileName2ExtendNameNet(ByVal strPathFile As String) As String
        ' "a.tar.gz" gives "gz", and a name with no dot gives "".
        Return Path.GetExtension(strPathFile).TrimStart("."c)
    End Function

    ''' <summary>
    ''' フォルダ・拡張子なしのファイル名
    ''' </summary>
    Public Function pGetFileName2NoExtendNet(ByVal strPathFile As String) As String
        Return Path.GetFileNameWithoutExtension(strPathFile)
    End Function

    ''' <summary>
    ''' フォルダなしのファイル名(拡張子付き)
    ''' </summary>
    Public Function pGetFilePathName2FileNameNet(ByVal strPathFile As String) As String
        Return Path.GetFileName(strPathFile)
    End Function

    ''' <summary>
    ''' ファイルのフォルダ
    ''' </summary>
    Public Function pGetFilePathName2PathNameNet(ByVal strPathFile As String) As String
        If String.IsNullOrEmpty(strPathFile) Then Return ""
        ' Path.GetDirectoryName returns Nothing for a root such as "C:\".
        Return Path.GetDirectoryName(strPathFile)
    End Function

    ''' <summary>
    ''' プログラム名(拡張子なし)
    ''' </summary>
    Public Function pGetApp2RouteExecuteName() As String
        ' For a program at C:\x\viewer.exe this gives "viewer".
        Return Path.GetFileNameWithoutExtension(System.Reflection.Assembly.GetExecutingAssembly().Location)
    End Function

    ''' <summary>
    ''' 設定ファイルのフォルダ(ユーザーのアプリケーションデータ\Nasuby\プログラム名).無い時は作成
    ''' </summary>
    Public Function pGetPath2NasubyAppSettingExeRoute() As String
        ' The folder is the user's ApplicationData, then a fixed subfolder, then the program name.
        Dim strPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Nasuby", pGetApp2RouteExecuteName())
        ' Every call ensures the folder exists, so callers can write into the returned path
        ' straight away.
        pCreateFolder(strPath)
        Return strPath
    End Function
End Module
