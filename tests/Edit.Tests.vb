''' <summary>
''' Drives frmJPGViewer through FormDriver to check its editing tools: resizing one photo or a whole
''' folder, brightness, text stamps with their history, boxes, and top or bottom bands. Each test
''' opens a fresh form on a one-colour photo written into the driver's temporary folder. It then
''' presses the form's own controls or raises their events. Finally it reads back the shown picture,
''' the files written beside the photo, or the text of the last message box, which the driver's
''' timer closes. Colours are compared with FormDriver.Near, so JPEG losses under 12 per channel
''' pass.
''' </summary>
<Collection("form")>
Public Class EditTests
    ' Job 13: 25/50/75% and a typed % write a scaled JPEG copy of the shown photo; over 99% and 0%
    ' are refused by either button; 一括リサイズ保存 scales each file of the folder's extension and
    ' skips earlier outputs.
    <Fact>
    Public Sub ResizeWritesScaledCopies()
        Using d As New FormDriver
            ' a.jpg is 400×200, so each percentage gives whole sizes, and the size check below can
            ' compute them as 4 × N by 2 × N; 25% gives 100×50.
            Dim strA As String = d.Photo("a.jpg", Color.Red, 400, 200)
            Dim strB As String = d.Photo("b.jpg", Color.Blue, 200, 100)
            Dim f As frmJPGViewer = d.OpenWith(strA)
            f.cmdPutSize.PerformClick()
            Assert.True(f.PanPut.Visible)
            f.cmdPut25.PerformClick()
            f.cmdPut50.PerformClick()
            f.cmdPut75.PerformClick()
            f.txtPercent.Text = "40"
            f.cmdResizeSave.PerformClick()
            For Each intPercent As Integer In {25, 50, 75, 40}
                ' Output names append _ResizeN.jpg to the full source name, extension included,
                ' such as a.jpg_Resize25.jpg; Using releases each image once it has been checked.
                Using img As Image = Image.FromFile(strA & "_Resize" & intPercent & ".jpg")
                    Assert.Equal(New Size(4 * intPercent, 2 * intPercent), img.Size)
                    Assert.Equal(Imaging.ImageFormat.Jpeg, img.RawFormat)
                End Using
            Next
            ' 120 is above the 1–99 range and 0 below it; both get the same message, and the
            ' checks after the loop confirm that no copy was written.
            For Each strPercent As String In {"120", "0"}
                f.txtPercent.Text = strPercent
                f.cmdResizeSave.PerformClick()
                Assert.Equal("%は、1～99の範囲です.", d.LastMessage())
            Next
            Assert.False(File.Exists(strA & "_Resize120.jpg"))
            Assert.False(File.Exists(strA & "_Resize00.jpg"))
            ' txtPercent still holds 0 from the loop, so the folder-wide button is refused the
            ' same way and b.jpg gets no copy.
            f.cmdResizeSaveAll.PerformClick()
            Assert.Equal("%は、1～99の範囲です.", d.LastMessage())
            Assert.False(File.Exists(strB & "_Resize00.jpg"))

            ' At 50% the batch asks for confirmation, which the driver's timer answers, so that
            ' prompt is the last message.
            f.txtPercent.Text = "50"
            f.cmdResizeSaveAll.PerformClick()
            Assert.Equal("一括リサイズを行います.", d.LastMessage())
            ' b.jpg, 200×100, becomes 100×50, and its centre pixel (50, 25) must still be blue.
            Using img As New Bitmap(strB & "_Resize50.jpg")
                Assert.Equal(New Size(100, 50), img.Size)
                Assert.True(FormDriver.Near(Color.Blue, img.GetPixel(50, 25)))
            End Using
            ' a.jpg_Resize25.jpg also ends in .jpg, yet the batch must not resize it again; its
            ' would-be output name is checked here.
            Assert.False(File.Exists(strA & "_Resize25.jpg_Resize50.jpg"))
        End Using
    End Sub

    ' Job 14: the brightness trackbar moves each colour up or down, stopping at 255 and at 0 (a
    ' dark channel must not wrap round to a bright one); 保存 writes name_Britness(N).jpg; with no
    ' change it is refused.
    <Fact>
    Public Sub BrightnessChangesAndSaves()
        Using d As New FormDriver
            ' One colour with a dark, a middle and a bright channel, so a single pixel shows both
            ' limits.
            Dim f As frmJPGViewer = d.OpenWith(d.Photo("a.jpg", Color.FromArgb(10, 128, 240)))
            Assert.True(f.objBrightness.Visible)
            f.cmdSaveBritness.PerformClick()
            Assert.Equal("明るさの調整がされていません.", d.LastMessage())
            ' At 20 the expected colour adds 51 to every channel: 10 becomes 61, 128 becomes 179,
            ' and 240 would be 291, so it stops at 255.
            f.objBrightness.Value = 20
            Assert.True(FormDriver.Near(Color.FromArgb(61, 179, 255), d.Pixel(0.5, 0.5)))
            ' -10 acts on the original colour, not the brightened one: 128 becomes 102, not 179 −
            ' 26 = 153, and 10 stays 0 instead of wrapping.
            f.objBrightness.Value = -10
            Assert.True(FormDriver.Near(Color.FromArgb(0, 102, 214), d.Pixel(0.5, 0.5)))
            ' The saved name drops .jpg and carries the trackbar value with its sign:
            ' a_Britness(-10).jpg.
            f.cmdSaveBritness.PerformClick()
            Using img As New Bitmap(Path.Combine(d.Folder, "a_Britness(-10).jpg"))
                Assert.True(FormDriver.Near(Color.FromArgb(0, 102, 214), img.GetPixel(10, 10)))
            End Using
        End Using
    End Sub

    ' Job 15: a text is drawn where the picture was clicked, saved as name_Char.jpg and kept in
    ' the history; + and − change the scale by 0.5, not below 0.5; the refresh icon reloads.
    <Fact>
    Public Sub TextStampAndHistory()
        Using d As New FormDriver
            Dim f As frmJPGViewer = d.OpenWith(d.Photo("a.jpg", Color.White))
            ' After both steps, the ticked ChkString and the refresh icon click, the text panel is
            ' visible; the box and band tests use the same two steps.
            f.ChkString.Checked = True
            FormDriver.Click(f.objPicRefrashJPG2, 1, 1)
            Assert.True(f.objPanEditString.Visible)
            f.cmbFontSize.Text = "40"
            f.lblColorFont.BackColor = Color.Black
            f.txtCharacter.Text = "WWW"
            f.cmdSet.PerformClick()
            Assert.Equal("出力位置を、クリックで選択したください.", d.LastMessage())
            FormDriver.Click(f.objPic, 5, 5)
            Assert.Equal("5", f.txtX.Text)
            ' Samples a 40×40 grid over the left half and top quarter of the picture, with x up to
            ' 39/80 and y up to 39/160, and counts pixels whose red is under 100; it is 0 on
            ' white. The lambda reads the shown image anew on each call.
            Dim objDarkPixels = Function() Enumerable.Range(0, 1600).Count(Function(i) d.Pixel((i Mod 40) / 80, (i \ 40) / 160).R < 100)
            Assert.Equal(0, objDarkPixels())
            f.cmdSet.PerformClick()
            Assert.True(objDarkPixels() > 5)
            ' Set also records the text in the history list and in frmJPGViewer_Chara.lst in the
            ' settings folder.
            Assert.Contains("WWW", f.lstCharactoer.Items.Cast(Of String))
            Assert.Contains("WWW", File.ReadAllLines(Path.Combine(d.Settings, "frmJPGViewer_Chara.lst")))
            ' Refresh reloads the file on disk, so the unsaved text disappears.
            FormDriver.Click(f.objPicRefrashJPG2, 1, 1)
            Assert.Equal(0, objDarkPixels())
            FormDriver.Click(f.objPic, 5, 5)
            f.cmdSet.PerformClick()
            ' Saving writes a_Char.jpg and makes it the shown file, so the next refresh keeps the
            ' text.
            f.cmdSave.PerformClick()
            Assert.Equal(Path.Combine(d.Folder, "a_Char.jpg"), f.txtFileJPG.Text)
            FormDriver.Click(f.objPicRefrashJPG2, 1, 1)
            Assert.True(objDarkPixels() > 5)

            f.txtScale.Text = "1.250"
            f.CmdUp.PerformClick()
            Assert.Equal("1.750", f.txtScale.Text)
            f.cmdDown.PerformClick()
            f.cmdDown.PerformClick()
            Assert.Equal("0.750", f.txtScale.Text)
            ' 0.750 − 0.5 would be 0.25, below the floor, so the scale becomes exactly the text
            ' "0.5".
            f.cmdDown.PerformClick()
            Assert.Equal("0.5", f.txtScale.Text)

            f.txtCharacter.Text = "Other"
            FormDriver.Click(f.lblChara, 1, 1)
            Assert.True(f.lstCharactoer.Visible)
            f.lstCharactoer.SelectedItem = "WWW"
            FormDriver.Raise(f.lstCharactoer, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal("WWW", f.txtCharacter.Text)
            ' Two is added to the list only; after deleting WWW the file holds just Two, so a
            ' delete rewrites the file from the remaining list items.
            f.lstCharactoer.Items.Add("Two")
            f.lstCharactoer.SelectedItem = "WWW"
            f.objPopUpMenuCharaDel1.PerformClick()
            Assert.Equal({"Two"}, File.ReadAllLines(Path.Combine(d.Settings, "frmJPGViewer_Chara.lst")))
            f.objPopUpMenuCharaDelAll.PerformClick()
            Assert.Equal(0, f.lstCharactoer.Items.Count)
            Assert.Empty(File.ReadAllLines(Path.Combine(d.Settings, "frmJPGViewer_Chara.lst")))

        End Using
    End Sub

    ' Job 16: a box dragged on the picture is drawn into it in the box colour when confirmed.
    <Fact>
    Public Sub BoxIsDrawnIntoThePhoto()
        Using d As New FormDriver
            Dim f As frmJPGViewer = d.OpenWith(d.Photo("a.jpg", Color.White))
            f.ChkString.Checked = True
            FormDriver.Click(f.objPicRefrashJPG2, 1, 1)
            f.lblColorBox.BackColor = Color.Red
            f.cmbLineWidth.Text = "1"
            f.ChkStartBox.Checked = True
            Assert.True(f.lblBox.Visible)
            f.cmdSetBox.PerformClick()
            Assert.Equal("BOXの設定が行われていません.", d.LastMessage())
            f.ChkStartBox.Checked = True
            ' A drag from (20, 20) to (120, 90) in control coordinates, raised as mouse down, move
            ' and up.
            FormDriver.Click(f.objPic, 20, 20, "OnMouseDown")
            FormDriver.Click(f.objPic, 120, 90, "OnMouseMove")
            FormDriver.Click(f.objPic, 120, 90, "OnMouseUp")
            f.cmdSetBox.PerformClick()
            Dim bmp As Bitmap = f.objPic.Image
            ' Control points are multiplied by txtScaleW and txtScaleH to find the matching image
            ' pixels.
            Dim sngW As Single = CSng(f.txtScaleW.Text), sngH As Single = CSng(f.txtScaleH.Text)
            ' (70, 20) is the middle of the top edge and (120, 55) the middle of the right edge;
            ' the centre (70, 55) must stay white, so only the outline is drawn.
            Assert.True(FormDriver.Near(Color.Red, bmp.GetPixel(70 * sngW, 20 * sngH)))
            Assert.True(FormDriver.Near(Color.Red, bmp.GetPixel(120 * sngW, 55 * sngH)))
            Assert.True(FormDriver.Near(Color.White, bmp.GetPixel(70 * sngW, 55 * sngH)))
            Assert.False(f.ChkStartBox.Checked)
        End Using
    End Sub

    ' Job 17: 上部 and 下部 fill a band of 余白 % in the band colour; 0 and 31 are refused.
    <Fact>
    Public Sub TopAndBottomBands()
        Using d As New FormDriver
            ' A 400×400 photo, so a band of 10% covers 40 rows.
            Dim f As frmJPGViewer = d.OpenWith(d.Photo("a.jpg", Color.White, 400, 400))
            f.ChkString.Checked = True
            FormDriver.Click(f.objPicRefrashJPG2, 1, 1)
            f.lblColorSpace.BackColor = Color.Blue
            For Each strNum As String In {"0", "31"}
                f.txtSpaceNum.Text = strNum
                f.cmdTopSpace.PerformClick()
                Assert.Equal("1%～30%で値を設定してください.", d.LastMessage())
            Next
            Assert.True(FormDriver.Near(Color.White, d.Pixel(0.5, 0)))
            f.txtSpaceNum.Text = "10"
            ' Pixel(0.5, 0.05) reads row CInt(399 × 0.05) = 20, inside the band; Pixel(0.5, 0.15)
            ' reads row 60, below it.
            f.cmdTopSpace.PerformClick()
            Assert.True(FormDriver.Near(Color.Blue, d.Pixel(0.5, 0.05)))
            Assert.True(FormDriver.Near(Color.White, d.Pixel(0.5, 0.15)))
            ' The same 10% gives the bottom band: row 379 is blue and row 339 stays white.
            f.cmdLowSpace.PerformClick()
            Assert.True(FormDriver.Near(Color.Blue, d.Pixel(0.5, 0.95)))
            Assert.True(FormDriver.Near(Color.White, d.Pixel(0.5, 0.85)))
        End Using
    End Sub
End Class
