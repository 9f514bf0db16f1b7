Imports System.Reflection

''' <summary>
''' Drives frmJPGViewer in a test: a temporary folder for the photos and the settings
''' (XDG_CONFIG_HOME, which Mono's ApplicationData follows), the form shown through its own code,
''' and a timer that closes each message box, recording its text and answering Yes or OK.
''' The folder is a copy of stubs/windows, the folder the program starts in, and is on PATH: its
''' C:\ stands in for the Windows drive, which frmJPGViewer_DragDrop reads first, and Paint and Explorer.
''' </summary>
Friend Class FormDriver
    Implements IDisposable

    Public ReadOnly Folder As String
    Public Form As frmJPGViewer
    Public ReadOnly Messages As New List(Of String)
    Private WithEvents mCloser As New Timer With {.Interval = 50}
    Private Shared mGeocoderPort As Integer = 0
    Private Shared ReadOnly mPath As String = Environment.GetEnvironmentVariable("PATH")

    Public Sub New()
        Folder = Path.Combine(Path.GetTempPath(), "ixlaVelTest_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Folder, "config"))
        Dim strStubs As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/windows")) & "/."
        Process.Start(New ProcessStartInfo("cp", "-a """ & strStubs & """ """ & Folder & """") With {.UseShellExecute = False}).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", Folder & ":" & mPath)
        Environment.CurrentDirectory = Folder
        mCloser.Start()
    End Sub

    ''' <summary>The settings folder the program uses during this test.</summary>
    Public ReadOnly Property Settings As String
        Get
            Return basFile.pGetPath2NasubyAppSettingExeRoute()
        End Get
    End Property

    ''' <summary>Shows the form as the program does and waits for its first Shown.</summary>
    Public Function Open() As frmJPGViewer
        Form = New frmJPGViewer
        Form.Show()
        Pump(300)
        Return Form
    End Function

    ''' <summary>Shows the form with a photo dropped on it, as a user opens one.</summary>
    Public Function OpenWith(ByVal strFile As String) As frmJPGViewer
        Open()
        Drop(strFile)
        Return Form
    End Function

    Public Sub Drop(ParamArray strFiles() As String)
        Dim objData As New DataObject(DataFormats.FileDrop, strFiles)
        Raise(Form, "OnDragDrop", New DragEventArgs(objData, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ''' <summary>Raises a control's event through its protected On… method, as Windows Forms does.</summary>
    Public Shared Sub Raise(ByVal objControl As Object, ByVal strMethod As String, ByVal objArgs As EventArgs)
        Dim objMethod As MethodInfo = objControl.GetType().GetMethod(strMethod, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {objArgs.GetType()}, Nothing)
        objMethod.Invoke(objControl, {objArgs})
        Application.DoEvents()
    End Sub

    Public Shared Sub Click(ByVal objControl As Control, ByVal x As Integer, ByVal y As Integer, Optional ByVal strMethod As String = "OnClick")
        Raise(objControl, strMethod, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    Public Shared Sub Pump(ByVal intMSec As Integer)
        Dim datEnd As Date = Now.AddMilliseconds(intMSec)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While Now < datEnd
    End Sub

    ''' <summary>The last message box's text, and forgets the others.</summary>
    Public Function LastMessage() As String
        Dim strRet As String = If(Messages.Count = 0, "", Messages(Messages.Count - 1))
        Messages.Clear()
        Return strRet
    End Function

    Private Sub mCloser_Tick(sender As Object, e As EventArgs) Handles mCloser.Tick
        For Each objForm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If objForm.GetType().Name <> "MessageBoxForm" Then Continue For
            Messages.Add(CStr(objForm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(objForm)))
            Dim objButtons() As Button = objForm.GetType().GetField("buttons", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(objForm)
            Dim objAnswer As Button = objButtons.FirstOrDefault(Function(b) b IsNot Nothing AndAlso b.DialogResult = DialogResult.Yes)
            If objAnswer Is Nothing Then objAnswer = objButtons.First(Function(b) b IsNot Nothing)
            objAnswer.PerformClick()
        Next
    End Sub

    ''' <summary>A photo of one colour, written in the format its extension names.</summary>
    Public Function Photo(ByVal strName As String, ByVal objColor As Color, Optional ByVal intW As Integer = 640, Optional ByVal intH As Integer = 480) As String
        Dim strFile As String = Path.Combine(Folder, strName)
        Using bmp As New Bitmap(intW, intH), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(objColor)
            Dim objFormat As Imaging.ImageFormat = If(strName.EndsWith(".png"), Imaging.ImageFormat.Png, If(strName.EndsWith(".bmp"), Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Jpeg))
            bmp.Save(strFile, objFormat)
        End Using
        Return strFile
    End Function

    ''' <summary>
    ''' A JPEG photo with the EXIF tags a camera writes: the model, the date taken and the GPS
    ''' position (north and east), which libgdiplus gives back as PropertyItems.
    ''' </summary>
    Public Function ExifPhoto(ByVal strName As String, ByVal strModel As String, ByVal strDate As String, ByVal dblLat As Double, ByVal dblLon As Double) As String
        Dim strFile As String = Photo(strName, Color.Teal, 320, 240)
        Dim objAscii = Function(s As String) Text.Encoding.ASCII.GetBytes(s & vbNullChar)
        Dim objDegree = Function(dbl As Double) New Integer() {Int(dbl), 1, Int(dbl * 60) Mod 60, 1, CInt((dbl * 3600 Mod 60) * 100), 100}.SelectMany(Function(i) BitConverter.GetBytes(i)).ToArray()
        ' IFD0 at 8 (3 entries), the Exif IFD at 50 (1 entry), the GPS IFD at 68 (4 entries), data from 122.
        Dim objIfds()() As Object = {
            New Object() {&H110, 2, objAscii(strModel), &H8769, 4, BitConverter.GetBytes(50), &H8825, 4, BitConverter.GetBytes(68)},
            New Object() {&H9003, 2, objAscii(strDate)},
            New Object() {1, 2, objAscii("N"), 2, 5, objDegree(dblLat), 3, 2, objAscii("E"), 4, 5, objDegree(dblLon)}}
        Dim objTiff As New MemoryStream, objData As New MemoryStream
        Dim w As New BinaryWriter(objTiff)
        w.Write(New Byte() {&H49, &H49, &H2A, 0, 8, 0, 0, 0})
        For Each objIfd() As Object In objIfds
            w.Write(CUShort(objIfd.Length \ 3))
            For i As Integer = 0 To objIfd.Length - 1 Step 3
                Dim bytValue() As Byte = objIfd(i + 2)
                w.Write(CUShort(objIfd(i)))
                w.Write(CUShort(objIfd(i + 1)))
                w.Write(If(CInt(objIfd(i + 1)) = 5, bytValue.Length \ 8, If(CInt(objIfd(i + 1)) = 4, 1, bytValue.Length)))
                If bytValue.Length <= 4 Then
                    w.Write(bytValue.Concat(New Byte(3 - bytValue.Length) {}).ToArray())
                Else
                    w.Write(CInt(122 + objData.Length))
                    objData.Write(bytValue, 0, bytValue.Length)
                End If
            Next
            w.Write(0)
        Next
        objData.WriteTo(objTiff)
        Dim bytJpeg() As Byte = File.ReadAllBytes(strFile)
        Dim intLength As Integer = objTiff.Length + 8
        Dim bytApp1() As Byte = New Byte() {&HFF, &HE1, intLength \ 256, intLength Mod 256, &H45, &H78, &H69, &H66, 0, 0}.Concat(objTiff.ToArray()).ToArray()
        File.WriteAllBytes(strFile, bytJpeg.Take(2).Concat(bytApp1).Concat(bytJpeg.Skip(2)).ToArray())
        Return strFile
    End Function

    ''' <summary>Whether two colours are the same but for JPEG's small losses.</summary>
    Public Shared Function Near(ByVal objA As Color, ByVal objB As Color) As Boolean
        Return Math.Abs(CInt(objA.R) - objB.R) < 12 AndAlso Math.Abs(CInt(objA.G) - objB.G) < 12 AndAlso Math.Abs(CInt(objA.B) - objB.B) < 12
    End Function

    ''' <summary>The colour of a pixel of the shown picture, at a fraction of its width and height.</summary>
    Public Function Pixel(ByVal sngX As Single, ByVal sngY As Single) As Color
        Dim bmp As Bitmap = Form.objPic.Image
        Return bmp.GetPixel(CInt((bmp.Width - 1) * sngX), CInt((bmp.Height - 1) * sngY))
    End Function

    ''' <summary>How many pixels of a rectangle of the screen show the colour (every second one read).</summary>
    Public Shared Function CountScreenPixels(ByVal objColor As Color, ByVal objBounds As Rectangle) As Integer
        Dim intCount As Integer = 0
        Using bmp As New Bitmap(objBounds.Width, objBounds.Height), g As Graphics = Graphics.FromImage(bmp)
            g.CopyFromScreen(objBounds.Location, Point.Empty, objBounds.Size)
            For x As Integer = 0 To bmp.Width - 1 Step 2
                For y As Integer = 0 To bmp.Height - 1 Step 2
                    If Near(bmp.GetPixel(x, y), objColor) Then intCount += 4
                Next
            Next
        End Using
        Return intCount
    End Function

    ''' <summary>
    ''' Starts the reverse geocoder of stubs/ on a free port of this machine once, and points the
    ''' program at it.
    ''' </summary>
    Public Shared Sub UseGeocoder()
        If mGeocoderPort = 0 Then
            Dim objProbe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            objProbe.Start()
            mGeocoderPort = CType(objProbe.LocalEndpoint, Net.IPEndPoint).Port
            objProbe.Stop()
            Dim objThread As New Threading.Thread(Sub() Global.ReverseGeocoder.ReverseGeocoder.Serve(mGeocoderPort)) With {.IsBackground = True}
            objThread.Start()
            Threading.Thread.Sleep(300)
        End If
        Environment.SetEnvironmentVariable("IXLAVEL_GEOCODER_URL", "http://127.0.0.1:" & mGeocoderPort & "/")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing AndAlso Not Form.IsDisposed Then Form.Close()
        Pump(100)
        mCloser.Stop()
        Environment.CurrentDirectory = Path.GetTempPath()
        Try
            Directory.Delete(Folder, True)
        Catch ex As Exception
        End Try
    End Sub
End Class
