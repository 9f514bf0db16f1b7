<Collection("form")>
Public Class ViewTests
    ' Job 3: one dropped photo shows; several files, a folder or another type are refused.
    <Fact>
    Public Sub DropShowsOnePhotoAndRefusesTheRest()
        Using d As New FormDriver
            Dim strA As String = d.Photo("a.jpg", Color.Red)
            Dim strB As String = d.Photo("b.jpg", Color.Blue)
            Dim f As frmJPGViewer = d.OpenWith(strA)
            Assert.Equal(strA, f.txtFileJPG.Text)
            Assert.True(FormDriver.Near(Color.Red, d.Pixel(0.5, 0.5)))

            d.Drop(strA, strB)
            Assert.Equal("複数ファイルは処理できません.", d.LastMessage())
            d.Drop(d.Folder)
            Assert.Equal("フォルダは処理できません.", d.LastMessage())
            File.WriteAllText(Path.Combine(d.Folder, "t.txt"), "x")
            d.Drop(Path.Combine(d.Folder, "t.txt"))
            Assert.Equal("JPGファイル以外は処理できません.", d.LastMessage())
            Assert.Equal(strA, f.txtFileJPG.Text)
        End Using
    End Sub

    ' Jobs 4 and 5: the list holds the folder's files of the photo's extension; a click shows one;
    ' the refresh icon reads the folder again; 前 / 次 and the < > buttons move without wrapping.
    <Fact>
    Public Sub FileListAndPreviousNext()
        Using d As New FormDriver
            Dim strA As String = d.Photo("a.jpg", Color.Red)
            d.Photo("b.jpg", Color.Lime)
            d.Photo("c.jpg", Color.Blue)
            d.Photo("p.png", Color.Blue)
            Dim f As frmJPGViewer = d.OpenWith(strA)
            f.cmdJPGList.PerformClick()
            Assert.True(f.lstFileJPG.Visible)
            Assert.Equal({"a.jpg", "b.jpg", "c.jpg"}, f.lstFileJPG.Items.Cast(Of String).OrderBy(Function(s) s).ToArray())
            Assert.Equal("3", f.lblNum.Text)

            f.lstFileJPG.SelectedIndex = f.lstFileJPG.Items.IndexOf("c.jpg")
            Assert.Equal(Path.Combine(d.Folder, "c.jpg"), f.txtFileJPG.Text)
            Assert.True(FormDriver.Near(Color.Blue, d.Pixel(0.5, 0.5)))

            d.Photo("d.jpg", Color.Red)
            FormDriver.Click(f.objPicRefrashFileList, 1, 1)
            Assert.Equal("4", f.lblNum.Text)

            f.lstFileJPG.SelectedIndex = 0
            Dim strFirst As String = f.txtFileJPG.Text
            f.cmdPrev.PerformClick()
            Assert.Equal(strFirst, f.txtFileJPG.Text)
            f.cmdNext.PerformClick()
            Assert.Equal(1, f.lstFileJPG.SelectedIndex)
            f.cmdNext2.PerformClick()
            f.cmdNext3.PerformClick()
            Assert.Equal(3, f.lstFileJPG.SelectedIndex)
            f.cmdNext1.PerformClick()
            Assert.Equal(3, f.lstFileJPG.SelectedIndex)
            Assert.Equal(Path.Combine(d.Folder, f.lstFileJPG.Items(3)), f.txtFileJPG.Text)
            f.cmdPrev2.PerformClick()
            Assert.Equal(2, f.lstFileJPG.SelectedIndex)
            Assert.Equal(Path.Combine(d.Folder, f.lstFileJPG.Items(2)), f.txtFileJPG.Text)
        End Using
    End Sub

    ' Job 6: 全体表示 fits the photo to the panel; オリジナル shows it at the trackbar's scale,
    ' scrollable, and on the screen at 100% too; "!" goes back to 100%.
    <Fact>
    Public Sub ViewModesAndZoom()
        Using d As New FormDriver
            Dim f As frmJPGViewer = d.OpenWith(d.Photo("a.jpg", Color.Red, 1600, 1200))
            Assert.True(f.objPic.Width <= f.objPanel.Width AndAlso f.objPic.Height <= f.objPanel.Height)
            Assert.True(Math.Abs(f.objPic.Width / f.objPic.Height - 4 / 3) < 0.02)

            f.rdoOrg.Checked = True
            Assert.Equal(New Size(1600, 1200), f.objPic.Size)
            FormDriver.Pump(300)
            Dim objShown As Rectangle = f.objPanel.RectangleToScreen(f.objPanel.ClientRectangle)
            Assert.True(FormDriver.CountScreenPixels(Color.Red, objShown) > objShown.Width * objShown.Height / 2)
            Assert.True(f.objPanel.AutoScroll)
            f.objTrackBar.Value = 50
            FormDriver.Raise(f.objTrackBar, "OnScroll", EventArgs.Empty)
            Assert.Equal(New Size(800, 600), f.objPic.Size)
            Assert.Equal("50%", f.txtZoom.Text)
            f.cmdZoom100.PerformClick()
            Assert.Equal(New Size(1600, 1200), f.objPic.Size)
            Assert.Equal("100%", f.txtZoom.Text)

            f.rdoFullScreen.Checked = True
            Assert.True(f.objPic.Width <= f.objPanel.Width)
        End Using
    End Sub

    ' Job 7: 最小, ×0.7 and ×1.2 size the form; it never goes below 796×480. (最大 asks the window
    ' manager, which Xvfb lacks.)
    <Fact>
    Public Sub WindowSizeButtons()
        Using d As New FormDriver
            Dim f As frmJPGViewer = d.Open()
            f.cmd05.PerformClick()
            Assert.Equal(New Size(796, 480), f.Size)
            f.cmd07.PerformClick()
            Assert.Equal(New Size(796, 480), f.Size)
            f.cmd15.PerformClick()
            Assert.Equal(New Size(955, 576), f.Size)

            f.Width = 500
            FormDriver.Pump(100)
            Assert.Equal(796, f.Width)
            Assert.Equal("これ以上小さくできません.", f.lblMessageStatus.Text)
        End Using
    End Sub

    ' Job 11: Clip puts the photo on the clipboard (Mono's clipboard tells that it holds an image but
    ' gives none back in the same process); a photo gone from disk gives a message.
    <Fact>
    Public Sub ClipPutsThePhotoOnTheClipboard()
        Using d As New FormDriver
            Clipboard.SetText("x")
            Dim strA As String = d.Photo("a.jpg", Color.Red, 1600, 1200)
            Dim f As frmJPGViewer = d.OpenWith(strA)
            f.cmdClipbordFull.PerformClick()
            Assert.True(Clipboard.ContainsImage())
            Assert.Empty(d.Messages)
            File.Delete(strA)
            f.cmdClipbordFull.PerformClick()
            Assert.StartsWith("ClipBordへの貼り付けに失敗しました.", d.LastMessage())
        End Using
    End Sub

    ' Job 12: Zip makes name.zip beside the photo; a second Zip replaces the entry.
    <Fact>
    Public Sub ZipAddsThePhotoAndReplacesItLater()
        Using d As New FormDriver
            Dim strA As String = d.Photo("a.jpg", Color.Red)
            Dim f As frmJPGViewer = d.OpenWith(strA)
            f.cmdZip.PerformClick()
            Assert.Equal("ZIP圧縮しました.", d.LastMessage())
            d.Photo("a.jpg", Color.Blue, 100, 100)
            f.cmdZip.PerformClick()
            Using objZip As Compression.ZipArchive = Compression.ZipFile.OpenRead(Path.Combine(d.Folder, "a.zip"))
                Assert.Equal("a.jpg", objZip.Entries.Single().FullName)
                Using objEntry As Stream = objZip.Entries(0).Open(), objCopy As New MemoryStream
                    objEntry.CopyTo(objCopy)
                    Assert.Equal(File.ReadAllBytes(strA), objCopy.ToArray())
                End Using
            End Using
        End Using
    End Sub

    ' Job 22: the ペイント icon hands the shown photo to Paint, the フォルダ icon its folder to
    ' Explorer, or C:\ with no photo shown, and 操作説明 the help URL to the browser, leaving the
    ' form open (the stand-ins of stubs/windows log what they get).
    <Fact>
    Public Sub PaintAndExplorerGetThePhotoAndItsFolder()
        Using d As New FormDriver
            Dim objLogged = Function(strLine As String)
                                Dim strLog As String = Path.Combine(d.Folder, "stand-in.log")
                                For i As Integer = 1 To 50
                                    If File.Exists(strLog) AndAlso File.ReadAllLines(strLog).Contains(strLine) Then Return True
                                    FormDriver.Pump(100)
                                Next
                                Return False
                            End Function
            Dim f As frmJPGViewer = d.Open()
            f.cmdExplorer.PerformClick()
            Assert.True(objLogged("explorer.exe C:\"))
            Dim strA As String = d.Photo("a.jpg", Color.Red)
            d.Drop(strA)
            f.cmdPaint.PerformClick()
            Assert.True(objLogged("mspaint.exe " & strA))
            f.cmdExplorer.PerformClick()
            Assert.True(objLogged("explorer.exe " & d.Folder))
            f.cmdHelp.PerformClick()
            Assert.True(objLogged("browser http://help.example/files/JPGVIEWER.pdf"))
            Assert.True(f.Visible)
        End Using
    End Sub
End Class
