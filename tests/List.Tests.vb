''' <summary>
''' Checks frmJPGViewer's file list: the timed slide show, renaming, PNG to JPEG conversion and
''' bookmarks. Each test writes one-colour photos into the driver's folder, opens the form on one of
''' them and opens the list with cmdJPGList before using it. Prompts are closed by the driver's
''' timer, which picks Yes when it is offered. As a result, confirmed actions go ahead and their
''' prompt is what LastMessage returns.
''' </summary>
<Collection("form")>
Public Class ListTests
    ' Job 18: スライド advances the list every N seconds, wrapping at the end; a click on the
    ' picture stops it.
    <Fact>
    Public Sub SlideShowAdvancesAndWraps()
        Using d As New FormDriver
            d.Photo("a.jpg", Color.Red)
            Dim strB As String = d.Photo("b.jpg", Color.Blue)
            Dim f As frmJPGViewer = d.OpenWith(strB)
            f.cmdJPGList.PerformClick()
            f.txtInterval.Text = "1"
            ' While the show runs, the interval field is read-only.
            f.chkSlideShow.Checked = True
            Assert.True(f.txtInterval.ReadOnly)
            ' With two photos, the other one sits at index 1 − SelectedIndex, whatever order the
            ' list uses; items hold bare names, so the folder is joined on.
            Dim strSecond As String = f.lstFileJPG.Items(1 - f.lstFileJPG.SelectedIndex)
            ' Pump runs the message loop so the 1-second timer can tick: by 1.6 s one step has
            ' passed, and by a further 1.2 s a second step has wrapped back to b.jpg.
            FormDriver.Pump(1600)
            Assert.Equal(Path.Combine(d.Folder, strSecond), f.txtFileJPG.Text)
            FormDriver.Pump(1200)
            Assert.Equal(strB, f.txtFileJPG.Text)
            ' A click on the picture unticks the slide show, and 1.5 s later the shown photo is
            ' unchanged.
            FormDriver.Click(f.objPic, 5, 5)
            Assert.False(f.chkSlideShow.Checked)
            FormDriver.Pump(1500)
            Assert.Equal(strB, f.txtFileJPG.Text)
        End Using
    End Sub

    ' Job 19: the list menu renames the photo and the list shows the new name; an unchanged or
    ' existing name is refused.
    <Fact>
    Public Sub RenameThePhoto()
        Using d As New FormDriver
            Dim strA As String = d.Photo("a.jpg", Color.Red)
            d.Photo("b.jpg", Color.Blue)
            Dim f As frmJPGViewer = d.OpenWith(strA)
            f.cmdJPGList.PerformClick()
            ' The rename panel splits the current name into "a" and the extension "jpg".
            f.objMenuChangeFileNm.PerformClick()
            Assert.True(f.PanChangeFileName.Visible)
            Assert.Equal("a", f.txtFileTo.Text)
            Assert.Equal("jpg", f.txtFileToExtend.Text)
            ' An unchanged name and a name already in the folder are both refused without
            ' renaming.
            f.cmdChangeFileName.PerformClick()
            Assert.Equal("ファイル名は変更されていません.", d.LastMessage())
            f.txtFileTo.Text = "b"
            f.cmdChangeFileName.PerformClick()
            Assert.Equal("変更後のファイル名は既に存在しています.", d.LastMessage())
            f.txtFileTo.Text = "z"
            ' The driver answers the confirmation Yes, so the file is renamed, and both the list
            ' and the shown path follow the new name.
            f.cmdChangeFileName.PerformClick()
            Assert.Equal("ファイル名を変更します." & vbCrLf & "よろしいですか?", d.LastMessage())
            Assert.False(File.Exists(strA))
            Assert.True(File.Exists(Path.Combine(d.Folder, "z.jpg")))
            Assert.Equal("z.jpg", f.lstFileJPG.Text)
            Assert.Equal(Path.Combine(d.Folder, "z.jpg"), f.txtFileJPG.Text)
        End Using
    End Sub

    ' Job 20: png ⇒ jpg writes name_conv.jpg, a JPEG, for the selected png and then for all of
    ' the folder's png files; the list works afterwards.
    <Fact>
    Public Sub PngToJpg()
        Using d As New FormDriver
            Dim strP As String = d.Photo("p.png", Color.Red)
            d.Photo("q.png", Color.Blue)
            Dim f As frmJPGViewer = d.OpenWith(strP)
            f.cmdJPGList.PerformClick()
            Assert.True(f.objMenuConvPngToJpg.Enabled)
            ' The single conversion writes p_conv.jpg, dropping .png from the name.
            f.objMenuConvPngToJpg.PerformClick()
            Using img As Image = Image.FromFile(Path.Combine(d.Folder, "p_conv.jpg"))
                Assert.Equal(Imaging.ImageFormat.Jpeg, img.RawFormat)
            End Using
            ' The copy is deleted and the list rebuilt by dropping p.png again, so finding
            ' p_conv.jpg later shows that the batch converted p.png too.
            File.Delete(Path.Combine(d.Folder, "p_conv.jpg"))
            f.lstFileJPG.Items.Clear()
            d.Drop(strP)
            f.objMenuConvPngToJpgAll.PerformClick()
            Assert.Equal("フォルダ内のpngファイルの変換が終了しました.", d.LastMessage())
            Using img As New Bitmap(Path.Combine(d.Folder, "q_conv.jpg"))
                Assert.Equal(Imaging.ImageFormat.Jpeg, img.RawFormat)
                Assert.True(FormDriver.Near(Color.Blue, img.GetPixel(img.Width \ 2, img.Height \ 2)))
            End Using
            Assert.True(File.Exists(Path.Combine(d.Folder, "p_conv.jpg")))
            ' After the batch, cmdStop is not visible.
            Assert.False(f.cmdStop.Visible)

            ' Selecting q.png afterwards must still load it, so the list still works after the
            ' batch.
            f.lstFileJPG.SelectedIndex = f.lstFileJPG.Items.IndexOf("q.png")
            Assert.Equal(Path.Combine(d.Folder, "q.png"), f.txtFileJPG.Text)
        End Using
    End Sub

    ' Job 21: a bookmark opens its photo, a missing file is refused, and bookmarks are kept
    ' across runs; delete one and all.
    <Fact>
    Public Sub Bookmarks()
        Using d As New FormDriver
            Dim strA As String = d.Photo("a.jpg", Color.Red)
            Dim strB As String = d.Photo("b.jpg", Color.Blue)
            Dim f As frmJPGViewer = d.OpenWith(strB)
            f.cmdJPGList.PerformClick()
            ' b.jpg is added, then a.jpg is selected and added twice, yet only two bookmarks
            ' result, so a repeat is not added again.
            f.objMenuBookMarkAdd.PerformClick()
            f.lstFileJPG.SelectedIndex = f.lstFileJPG.Items.IndexOf("a.jpg")
            f.objMenuBookMarkAdd.PerformClick()
            f.objMenuBookMarkAdd.PerformClick()
            Assert.Equal(2, f.LstBookMark.Items.Count)
            ' On close the bookmarks reach frmJPGViewer_folder.lst as name, TAB, folder per line;
            ' Pump lets the close finish.
            f.Close()
            FormDriver.Pump(100)
            Assert.Contains("b.jpg" & vbTab & d.Folder, File.ReadAllLines(Path.Combine(d.Settings, "frmJPGViewer_folder.lst")))

            ' A fresh form reads the bookmarks back, and selecting an entry opens its photo.
            f = d.Open()
            f.objMenuBookMarkOpen.PerformClick()
            Assert.True(f.PanBookMark.Visible)
            f.LstBookMark.SelectedIndex = f.LstBookMark.Items.IndexOf("b.jpg" & vbTab & d.Folder)
            Assert.Equal(strB, f.txtFileJPG.Text)
            ' With a.jpg deleted, selecting its bookmark shows a message and b.jpg stays shown.
            File.Delete(strA)
            f.LstBookMark.SelectedIndex = f.LstBookMark.Items.IndexOf("a.jpg" & vbTab & d.Folder)
            Assert.StartsWith("ブックマークのファイルが存在しません.", d.LastMessage())
            Assert.Equal(strB, f.txtFileJPG.Text)

            ' Delete-one removes the selected a.jpg entry and leaves b.jpg; delete-all clears the
            ' rest.
            f.objMenuDel1.PerformClick()
            Assert.Equal({"b.jpg" & vbTab & d.Folder}, f.LstBookMark.Items.Cast(Of String))
            f.objMenuDelAll.PerformClick()
            Assert.Equal(0, f.LstBookMark.Items.Count)
        End Using
    End Sub
End Class
