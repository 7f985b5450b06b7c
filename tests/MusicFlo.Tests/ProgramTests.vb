Imports System.IO

Public Class ProgramTests
    ''' <summary>
    ''' Entries count from 0, so Entry(1) is the stored data behind tile Program2.
    ''' </summary>
    Private Shared Function Entry(ByVal n As Integer) As XmlElement
        Return Doc("MusicFlo.xml").DocumentElement("Programs")("Program" & n)
    End Function

    <Fact>
    Public Sub TileClickStartsItsProgramAndRightClickDoesNot()
        ' A unique temp path lets a launch be detected by the file it creates.
        Dim made As String = Path.Combine(Path.GetTempPath(), "MusicFlo-test-" & Guid.NewGuid().ToString("N"))
        ' The first program's stored parameter is rewritten to that path, so starting its touch
        ' command creates the file.
        Using form As MusicFlo.Form1 = Start(Sub(folder) File.WriteAllText(Path.Combine(folder, "MusicFlo.xml"), File.ReadAllText(Path.Combine(folder, "MusicFlo.xml")).Replace("/tmp/MusicFlo-touched""", made + """")))
            GoToPanel(form, 2)
            Tap(form.Program1, button:=MouseButtons.Right)
            ' A right tap must launch nothing. The one-second pause gives a wrongly started
            ' process time to create the file before the check.
            Threading.Thread.Sleep(1000)
            Assert.False(File.Exists(made))
            Tap(form.Program1)
            Assert.True(WaitForFile(made))
        End Using
        File.Delete(made)
    End Sub

    ''' <summary>
    ''' Holding Program2 opens its settings, filled from entry 1 and with Clear offered. Picking a
    ''' picture closes the tree. Saving closes the panel, writes path, parameter, name and the
    ''' picked file's path to entry 1 with syscreated 0, and refreshes the tile's Tag, Name and
    ''' image.
    ''' </summary>
    <Fact>
    Public Sub HoldPickPictureAndSaveRewritesTheTile()
        Dim picture As String = MakePicture(Color.Red)
        Try
            Using form As MusicFlo.Form1 = Start()
                GoToPanel(form, 2)
                Hold(form.Program2, form.ContextMenu1)
                Assert.True(form.ProgSetPanel.Visible)
                Assert.True(form.ProgClear.Visible)
                Assert.Equal("/bin/date", form.ProgPath.Text)
                Assert.Equal("Date", form.ProgNameText.Text)

                Tap(form.ProgPic)
                Assert.True(form.TreeView1.Visible)
                PickPicture(form)
                Assert.False(form.TreeView1.Visible)
                Assert.NotNull(form.ProgPic.Image)

                form.ProgPath.Text = "/usr/bin/touch"
                form.ProgParam.Text = "/tmp/made-by-tile"
                form.ProgNameText.Text = "Made"
                Tap(form.ProgSave)
                Assert.False(form.ProgSetPanel.Visible)
                Assert.Equal("/usr/bin/touch", Entry(1).GetAttribute("path"))
                Assert.Equal("/tmp/made-by-tile", Entry(1).GetAttribute("param"))
                Assert.Equal("Made", Entry(1).GetAttribute("name"))
                Assert.Equal(picture, Entry(1).GetAttribute("img"))
                Assert.Equal("0", Entry(1).GetAttribute("syscreated"))
                Assert.Equal("/usr/bin/touch", form.Program2.Tag)
                Assert.Equal("/tmp/made-by-tile", form.Program2.Name)
                ' A red sample at (30,20) shows the tile now draws the picked picture.
                Assert.Equal(Color.Red.ToArgb(), CType(form.Program2.Image, Bitmap).GetPixel(30, 20).ToArgb())
            End Using
        Finally
            Directory.Delete(Path.GetDirectoryName(picture), True)
        End Try
    End Sub

    ''' <summary>
    ''' Entry 1's syscreated is set to 1 in the file first. An edit followed by Cancel must leave
    ''' entry 1 unchanged. Clearing Program1 must blank entry 0's path and name, give it the blank
    ''' icon, and leave entry 1 still marked 1.
    ''' </summary>
    <Fact>
    Public Sub ClearEmptiesTheEntryAndCancelChangesNothing()
        Dim picture As String = MakePicture(Color.Red)
        Try
            Using form As MusicFlo.Form1 = Start(Sub(folder) EditFile("MusicFlo.xml", "/bin/date"" param="""" img=""#@MusicFlo#/Icons/program.png"" syscreated=""0", "/bin/date"" param="""" img=""#@MusicFlo#/Icons/program.png"" syscreated=""1"))
                GoToPanel(form, 2)
                Hold(form.Program2, form.ContextMenu1)
                form.ProgPath.Text = "/bin/false"
                Tap(form.ProgPic)
                PickPicture(form)
                Tap(form.ProgCancel)
                Assert.False(form.ProgSetPanel.Visible)
                Assert.Equal("/bin/date", Entry(1).GetAttribute("path"))

                ' Clear saves the whole document: the cancelled pick must not go with it.
                Hold(form.Program1, form.ContextMenu1)
                Tap(form.ProgClear)
                Assert.Equal("", Entry(0).GetAttribute("path"))
                Assert.Equal("", Entry(0).GetAttribute("name"))
                Assert.Equal("#@MusicFlo#/Icons/blank.png", Entry(0).GetAttribute("img"))
                Assert.Equal("", form.Program1.Tag)
                Assert.Equal("1", Entry(1).GetAttribute("syscreated"))
            End Using
        Finally
            Directory.Delete(Path.GetDirectoryName(picture), True)
        End Try
    End Sub
End Class
