''' <summary>
''' Checks that a freshly started form opens on panel 1 with the home, top bar and status bar images
''' drawn and the tab slider shown. Program tiles, favourites, program settings and the background
''' panel must stay hidden.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartShowsTheHomePanel()
        Using form As MusicFlo.Form1 = Start()
            Assert.Equal(1, GetField(form, "whichpanel"))
            Assert.NotNull(form.HomeBack.Image)
            Assert.NotNull(form.TopBar.Image)
            Assert.NotNull(form.StatusBar.Image)
            Assert.True(form.HomeBack.Visible)
            Assert.True(form.PictureBox6.Visible)
            Assert.False(form.Program1.Visible)
            Assert.False(form.Favorite1.Visible)
            Assert.False(form.ProgSetPanel.Visible)
            Assert.False(form.BackGroundPanel.Visible)
        End Using
    End Sub
End Class
