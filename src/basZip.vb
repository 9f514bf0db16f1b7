Imports System.IO
Imports System.IO.Compression

''' <summary>
''' Zip32J.dll(Windows用)の代わりに、.NETのZIPクラスで圧縮する
''' </summary>
Module basZip
    ''' <summary>
    ''' Zip32J.dllのコマンドライン(例: -j -g -q "a.zip" "a.jpg")でZIPに追加する.
    ''' 最初のファイルがZIPファイル、以降が追加するファイル(フォルダなしの名前で格納、同じ名前は置き換え).
    ''' -gの時は既存のZIPに追加、以外は作り直す.失敗時はrMessageに理由
    ''' </summary>
    Public Function pZip32J(ByVal hWnd As Integer, ByVal strCommandLine As String, ByRef rMessage As String) As basComm.eRetCode
        Dim lstFiles As New List(Of String)
        Dim bolGrow As Boolean = False
        Try
            ' Each token is either a quoted string (group 1) or a run of non-space characters
            ' (group 2).
            For Each objMatch As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(strCommandLine, """([^""]*)""|(\S+)")
                Dim strArg As String = objMatch.Value.Trim(""""c)
                ' Only unquoted tokens that start with "-" count as options, so a quoted name
                ' beginning with "-" is still taken as a file; options other than -g are ignored.
                If objMatch.Groups(2).Success AndAlso strArg.StartsWith("-") Then
                    ' For -j -g -q "a.zip" "a.jpg", bolGrow is True and lstFiles holds a.zip and
                    ' a.jpg.
                    If strArg = "-g" Then bolGrow = True
                Else
                    lstFiles.Add(strArg)
                End If
            Next
            If lstFiles.Count < 2 Then
                rMessage = "ZIPファイルと追加するファイルを指定してください."
                Return basComm.eRetCode.failed
            End If
            Dim strZipFile As String = lstFiles(0)
            ' Without -g, the old zip is deleted so that Update mode starts from an empty archive.
            If Not bolGrow AndAlso File.Exists(strZipFile) Then File.Delete(strZipFile)
            ' Update mode opens an existing archive or creates a new one.
            Using objZip As ZipArchive = ZipFile.Open(strZipFile, ZipArchiveMode.Update)
                For i As Integer = 1 To lstFiles.Count - 1
                    Dim strEntry As String = Path.GetFileName(lstFiles(i))
                    Dim objOld As ZipArchiveEntry = objZip.GetEntry(strEntry)
                    ' ZipArchive allows duplicate entry names, so an older entry of the same name
                    ' is removed before the new one is added.
                    If objOld IsNot Nothing Then objOld.Delete()
                    objZip.CreateEntryFromFile(lstFiles(i), strEntry)
                Next
            End Using
            Return basComm.eRetCode.ok
        Catch ex As Exception
            rMessage = "ZIPファイルの作成に失敗しました." & vbCrLf & " " & ex.Message
            Return basComm.eRetCode.failed
        End Try
    End Function
End Module
