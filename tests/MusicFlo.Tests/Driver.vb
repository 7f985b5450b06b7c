Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts Form1 as the program does, on fresh copies of the shipped data files, and raises its
''' controls' events the way a tap, a tap-and-hold or a timer would.
''' </summary>
Public Module Driver
    Public ReadOnly Folder As String = Path.GetDirectoryName(GetType(MusicFlo.Form1).Assembly.Location)

    ''' <summary>Copies the shipped MusicFlo.xml, Config.xml and Weather.xml beside the program, then creates and shows Form1.</summary>
    Public Function Start(Optional ByVal edit As Action(Of String) = Nothing) As MusicFlo.Form1
        For Each name As String In {"MusicFlo.xml", "Config.xml", "Weather.xml"}
            File.Copy(Path.Combine(Folder, "Shipped", name), Path.Combine(Folder, name), True)
        Next
        If edit IsNot Nothing Then edit(Folder)
        Dim form As New MusicFlo.Form1
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>Starts the web-services stand-in on a free port of 127.0.0.1 and returns the port.</summary>
    Public Function StartServices(ByRef server As WebServices.Server) As Integer
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        server = New WebServices.Server(port)
        Return port
    End Function

    ''' <summary>Makes a folder in My Documents holding one plain picture of the colour; returns the picture's path.</summary>
    Public Function MakePicture(ByVal colour As Color) As String
        Dim pictures As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "MusicFloTestPictures")
        Directory.CreateDirectory(pictures)
        Dim picture As New Bitmap(60, 60)
        Graphics.FromImage(picture).Clear(colour)
        picture.Save(Path.Combine(pictures, "picture.png"), Imaging.ImageFormat.Png)
        Return Path.Combine(pictures, "picture.png")
    End Function

    ''' <summary>Selects the picture MakePicture made in the picker and taps Select.</summary>
    Public Sub PickPicture(ByVal form As MusicFlo.Form1)
        Dim folderNode As TreeNode = form.TreeView1.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "MusicFloTestPictures")
        form.TreeView1.SelectedNode = folderNode.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "picture.png")
        Tap(form.TreeSelect)
    End Sub

    ''' <summary>Waits up to five seconds for a started program to make the file.</summary>
    Public Function WaitForFile(ByVal file As String) As Boolean
        For i As Integer = 1 To 50
            If IO.File.Exists(file) Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    ''' <summary>Replaces text in one of the data files in the program's folder.</summary>
    Public Sub EditFile(ByVal name As String, ByVal find As String, ByVal replacement As String)
        Dim file As String = Path.Combine(Folder, name)
        IO.File.WriteAllText(file, IO.File.ReadAllText(file).Replace(find, replacement))
    End Sub

    Public Function GetField(ByVal form As Object, ByVal name As String) As Object
        Return GetType(MusicFlo.Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

    ''' <summary>Puts the pointer on the control (at its centre unless told) and raises Click.</summary>
    Public Sub Tap(ByVal target As Control, Optional ByVal at As Point? = Nothing, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Dim where As Point = If(at, New Point(target.Width \ 2, target.Height \ 2))
        Cursor.Position = target.PointToScreen(where)
        Invoke(target, "OnClick", New MouseEventArgs(button, 1, where.X, where.Y, 0))
        Application.DoEvents()
    End Sub

    ''' <summary>A tap-and-hold as Mono raises it: a right-button Click on the control, then the context menu's Popup.</summary>
    Public Sub Hold(ByVal target As Control, ByVal menu As ContextMenu, Optional ByVal at As Point? = Nothing)
        Tap(target, at, MouseButtons.Right)
        Invoke(menu, "OnPopup", EventArgs.Empty)
        Application.DoEvents()
    End Sub

    ''' <summary>Taps the tab bar's cell of the panel and lets Timer4 slide the lit tab there.</summary>
    Public Sub GoToPanel(ByVal form As MusicFlo.Form1, ByVal panel As Integer)
        Tap(form.PictureBox1, New Point((panel - 1) * 48 + 24, 20))
        While form.Timer4.Enabled
            Invoke(form.Timer4, "OnTick", EventArgs.Empty)
        End While
        Application.DoEvents()
    End Sub

    Public Sub Invoke(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        Dim m As MethodInfo = Nothing
        Dim t As Type = target.GetType()
        While m Is Nothing
            m = t.GetMethods(BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly).FirstOrDefault(Function(x) x.Name = method AndAlso x.GetParameters().Length = 1)
            t = t.BaseType
        End While
        m.Invoke(target, {e})
    End Sub

    Public Function Doc(ByVal name As String) As XmlDocument
        Dim x As New XmlDocument
        x.Load(Path.Combine(Folder, name))
        Return x
    End Function
End Module
