Imports System.IO

Public Class FavoriteTests
    ''' <summary>
    ''' Tapping the third favourite must copy its label, URL tag and image into the preview and
    ''' record 2 in WhichFav, counting from 0. A right tap on another tile afterwards must leave the
    ''' preview unchanged.
    ''' </summary>
    <Fact>
    Public Sub TappingAFavoritePreviewsItButRightClickDoesNot()
        Using form As MusicFlo.Form1 = Start()
            GoToPanel(form, 5)
            Tap(form.Favorite3)
            Assert.Equal("Mono", form.PreviewLabel.Text)
            Assert.Equal("mono-project.com", form.FavoritePreview.Tag)
            Assert.Same(form.Favorite3.Image, form.FavoritePreview.Image)
            Assert.Equal(2, GetField(form, "WhichFav"))
            Tap(form.Favorite2, button:=MouseButtons.Right)
            Assert.Equal("Mono", form.PreviewLabel.Text)
        End Using
    End Sub

    ''' <summary>
    ''' FavInt is the first entry shown, and each down step adds 4. Three down steps go 0, 4, 8 and
    ''' then wrap to 0. Three up steps go from 0 to 8, then 4, then back to 0, where the first tile
    ''' is again the original entry.
    ''' </summary>
    <Fact>
    Public Sub DownAndUpPageThroughTheFavoritesAndWrap()
        Using form As MusicFlo.Form1 = Start()
            GoToPanel(form, 5)
            Dim title As Image = form.TopBar.Image
            Tap(form.FavoriteDown)
            Assert.Equal(4, form.FavInt)
            Assert.Equal("Kernel", form.Favorite1.Name)
            Assert.Equal("Kernel", form.PreviewLabel.Text)
            ' Turning the page must replace the top bar image with a newly drawn one, not only
            ' change the tiles.
            Assert.NotSame(title, form.TopBar.Image)
            Tap(form.FavoriteDown)
            Tap(form.FavoriteDown)
            Assert.Equal(0, form.FavInt)
            Tap(form.FavoriteUp)
            Assert.Equal(8, form.FavInt)
            Tap(form.FavoriteUp)
            Tap(form.FavoriteUp)
            Assert.Equal(0, form.FavInt)
            Assert.Equal("Example", form.Favorite1.Name)
        End Using
    End Sub

    ''' <summary>
    ''' Holding the second favourite opens web settings with its stored URL. Button1 fetches a 170
    ''' by 170 preview from the local service. Saving closes the panel, writes entry Favorite1 (the
    ''' second tile, counting from 0) with an icon under the test folder, and updates the tile's
    ''' Tag.
    ''' </summary>
    <Fact>
    Public Sub GetPreviewFromTheServiceThenSaveWritesTheFavorite()
        Dim server As WebServices.Server = Nothing
        Dim port As Integer = StartServices(server)
        Try
            ' The config's service address is pointed at the port the test server actually got, so
            ' the fetch reaches it.
            Using form As MusicFlo.Form1 = Start(Sub(folder) EditFile("Config.xml", "127.0.0.1:8089", "127.0.0.1:" & port))
                GoToPanel(form, 5)
                Hold(form.Favorite2, form.ContextMenu2)
                Assert.True(form.WebSetPanel.Visible)
                Assert.Equal("debian.org", form.URLBox.Text)
                form.URLBox.Text = "example.org"
                Tap(form.Button1)
                Assert.Equal(New Size(170, 170), form.PictureBox7.Image.Size)
                Assert.True(form.SaveButton.Visible)
                Tap(form.SaveButton)
                Assert.False(form.WebSetPanel.Visible)
                Dim entry As XmlElement = Doc("MusicFlo.xml").DocumentElement("Favorites")("Favorite1")
                Assert.Equal("example.org", entry.GetAttribute("url"))
                Assert.Equal("#@MusicFlo#/Icons/Favorite1.png", entry.GetAttribute("img"))
                Assert.True(File.Exists(Path.Combine(Folder, "Icons", "Favorite1.png")))
                Assert.Equal("example.org", form.Favorite2.Tag)
            End Using
        Finally
            ' Runs even when an assertion fails, so the server stops and the written icon is
            ' removed.
            server.Stop()
            File.Delete(Path.Combine(Folder, "Icons", "Favorite1.png"))
        End Try
    End Sub

    <Fact>
    Public Sub PreviewClickStartsTheBrowserWithTheUrl()
        ' A unique temp path lets the launch be detected by the file appearing, with no clash with
        ' earlier runs.
        Dim visited As String = Path.Combine(Path.GetTempPath(), "MusicFlo-visited-" & Guid.NewGuid().ToString("N"))
        Using form As MusicFlo.Form1 = Start(Sub(folder)
                                                 ' The browser command becomes touch and the
                                                 ' favourite URL becomes the temp path, so clicking
                                                 ' the preview creates that file instead of opening a
                                                 ' page.
                                                 EditFile("Config.xml", "/bin/echo", "/usr/bin/touch")
                                                 EditFile("MusicFlo.xml", "url=""example.com""", "url=""" & visited & """")
                                             End Sub)
            GoToPanel(form, 5)
            Tap(form.FavoritePreview)
            ' The launched process runs apart from the form, so the test waits for the file rather
            ' than checking at once.
            Assert.True(WaitForFile(visited))
        End Using
        File.Delete(visited)
    End Sub
End Class
