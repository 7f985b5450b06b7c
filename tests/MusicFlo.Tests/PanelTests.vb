Imports Microsoft.Win32

Public Class PanelTests
    ''' <summary>
    ''' For panels 2 to 5, favourites must show only on panel 5 and program tiles only on panels 2
    ''' and 3, and the drawer must stay hidden. The slider image must be replaced and moved to
    ''' (panel-1)*48-6, e.g. 42 for panel 2 and 186 for panel 5.
    ''' </summary>
    <Fact>
    Public Sub TabBarReachesEachPanel()
        Using form As MusicFlo.Form1 = Start()
            For panel As Integer = 2 To 5
                Dim slider As Image = form.PictureBox6.Image
                GoToPanel(form, panel)
                Assert.Equal(panel, GetField(form, "whichpanel"))
                Assert.Equal(panel = 5, form.Favorite1.Visible)
                Assert.Equal(panel = 2 Or panel = 3, form.Program5.Visible)
                Assert.False(form.S2PBox.Visible)
                Assert.NotSame(slider, form.PictureBox6.Image)
                Assert.Equal((panel - 1) * 48 - 6, form.PictureBox6.Left)
            Next
            ' The loop ends on panel 5, where the home background uses ContextMenu4. Going to
            ' panel 4 must swap it for ContextMenu6.
            Assert.Same(form.ContextMenu4, form.HomeBack.ContextMenu)
            GoToPanel(form, 4)
            Assert.Same(form.ContextMenu6, form.HomeBack.ContextMenu)
        End Using
    End Sub

    ''' <summary>
    ''' On the home panel, each tap on PictureBox6 advances front through 1, 2 and back to 0, with
    ''' EventBox shown at 1 and hidden at 2. On the programs panel the same tab toggles ProgNumber
    ''' between 0 and 9.
    ''' </summary>
    <Fact>
    Public Sub LitTabTurnsTheProgramsPageAndCyclesHomeFronts()
        Using form As MusicFlo.Form1 = Start()
            Tap(form.PictureBox6)
            Assert.Equal(1, GetField(form, "front"))
            Assert.True(form.EventBox.Visible)
            Tap(form.PictureBox6)
            Assert.Equal(2, GetField(form, "front"))
            Assert.False(form.EventBox.Visible)
            Tap(form.PictureBox6)
            Assert.Equal(0, GetField(form, "front"))

            ' Tiles carry their command in Tag and its parameter in Name. After the page turn,
            ' Program10 sits at left 15 holding the touch command and its parameter.
            GoToPanel(form, 2)
            Tap(form.PictureBox6)
            Assert.Equal(9, GetField(form, "ProgNumber"))
            Assert.Equal(15, form.Program10.Left)
            Assert.Equal("/usr/bin/touch", form.Program10.Tag)
            Assert.Equal("/tmp/MusicFlo-touched2", form.Program10.Name)
            Tap(form.PictureBox6)
            Assert.Equal(0, GetField(form, "ProgNumber"))
            Assert.Equal("/usr/bin/touch", form.Program1.Tag)
        End Using
    End Sub

    ''' <summary>
    ''' Holding the top bar on panel 2 opens the title editor with the current title. Saving writes
    ''' Page0's title to the file, leaves the form with no menu, and redraws the bar. MenuItem1
    ''' closes the editor without writing, so the title stays as saved.
    ''' </summary>
    <Fact>
    Public Sub SavedPageTitleLandsInTheFileAndTheTopBar()
        Using form As MusicFlo.Form1 = Start()
            GoToPanel(form, 2)
            Hold(form.TopBar, form.ContextMenu3)
            Assert.True(form.TopBarText.Visible)
            Assert.Equal("Programs", form.TopBarText.Text)
            Dim before As Image = form.TopBar.Image
            form.TopBarText.Text = "Games"
            Tap(form.TobBarButton)
            Assert.False(form.TopBarText.Visible)
            Assert.Null(form.Menu)
            Assert.Equal("Games", Doc("MusicFlo.xml").DocumentElement("ProgramPages")("Page0").GetAttribute("title"))
            Assert.NotSame(before, form.TopBar.Image)

            Hold(form.TopBar, form.ContextMenu3)
            form.TopBarText.Text = "Not kept"
            form.MenuItem1.PerformClick()
            Assert.False(form.TopBarText.Visible)
            Assert.Equal("Games", Doc("MusicFlo.xml").DocumentElement("ProgramPages")("Page0").GetAttribute("title"))
        End Using
    End Sub

    ''' <summary>
    ''' ringerboxthere is a 0/1 flag that each status bar tap flips.
    ''' </summary>
    <Fact>
    Public Sub RingerBoxOpensAndClosesFromTheStatusBar()
        Using form As MusicFlo.Form1 = Start()
            Tap(form.StatusBar)
            Assert.Equal(1, GetField(form, "ringerboxthere"))
            Tap(form.StatusBar)
            Assert.Equal(0, GetField(form, "ringerboxthere"))
            ' A tap on the top bar outside the three cells closes the box and sets nothing.
            Tap(form.StatusBar)
            Tap(form.TopBar, New Point(10, 10))
            Assert.Equal(0, GetField(form, "ringerboxthere"))
        End Using
    End Sub

    ''' <summary>
    ''' On the contacts panel the top bar turns pages. One tap sets ContactNumber to 9 and puts
    ''' Contact9 in Program10 at left 15. A second tap returns to 0, where Program1's Tag holds a
    ''' phone number string.
    ''' </summary>
    <Fact>
    Public Sub TopBarTurnsContactsBackAndWraps()
        Using form As MusicFlo.Form1 = Start()
            GoToPanel(form, 3)
            Tap(form.TopBar)
            Assert.Equal(9, GetField(form, "ContactNumber"))
            Assert.Equal("Contact9", form.Program10.Name)
            Assert.Equal(15, form.Program10.Left)
            Tap(form.TopBar)
            Assert.Equal(0, GetField(form, "ContactNumber"))
            Assert.Equal("555-0101", form.Program1.Tag)
        End Using
    End Sub

    ''' <summary>
    ''' Holding the home background on panel 4 must open only the weather settings for the current
    ''' view and City1, and Button6 closes them. Then, on the second contacts page, saving a title
    ''' must write Page1 without turning the page back.
    ''' </summary>
    <Fact>
    Public Sub TapAndHoldOnlyOpensTheSettings()
        Using form As MusicFlo.Form1 = Start()
            GoToPanel(form, 4)
            Hold(form.HomeBack, form.ContextMenu6)
            Assert.True(form.WeatherConfigPanel.Visible)
            Assert.Equal("current", form.HomeBack.Tag)
            Assert.Equal("City1", GetField(form, "whichcity"))
            Tap(form.Button6)

            GoToPanel(form, 3)
            Tap(form.PictureBox6)
            Hold(form.TopBar, form.ContextMenu3)
            Assert.Equal("More Contacts", form.TopBarText.Text)
            form.TopBarText.Text = "Family"
            Tap(form.TobBarButton)
            Assert.Equal(9, GetField(form, "ContactNumber"))
            Assert.Equal("Family", Doc("MusicFlo.xml").DocumentElement("ContactPages")("Page1").GetAttribute("title"))
        End Using
    End Sub

    <Fact>
    Public Sub MusicDrawerGoesUpAndDown()
        ' The registry value is read first so that the finally block can restore it, or delete it
        ' if it was absent.
        Dim before As Object = Registry.GetValue("HKEY_CURRENT_USER\Software\TALLENEX\S2P\", "CurrentTitle", Nothing)
        Registry.SetValue("HKEY_CURRENT_USER\Software\TALLENEX\S2P\", "CurrentTitle", "Test Song")
        Try
            Using form As MusicFlo.Form1 = Start()
                ' The drawer rests at top 268, and a tap at (120,5) raises it to 57. In Windows
                ' Forms a lower child index draws in front, so the raised drawer covers EventBox.
                Assert.Equal(268, form.S2PBox.Top)
                ' This tab tap moves front to 1, which shows EventBox, so the later z-order check
                ' compares against a visible control.
                Tap(form.PictureBox6)
                Tap(form.S2PBox, New Point(120, 5))
                Assert.Equal(1, GetField(form, "S2PUp"))
                Assert.Equal(57, form.S2PBox.Top)
                Assert.True(form.Controls.GetChildIndex(form.S2PBox) < form.Controls.GetChildIndex(form.EventBox))
                Assert.Equal("Test Song", GetField(form, "CurrentTitle"))
                Tap(form.S2PBox, New Point(120, 5))
                Assert.Equal(0, GetField(form, "S2PUp"))
                Assert.Equal(268, form.S2PBox.Top)
            End Using
        Finally
            ' Put the registry back as it was before the test, whether or not the assertions
            ' passed.
            If before Is Nothing Then
                Registry.CurrentUser.OpenSubKey("Software\TALLENEX\S2P", True).DeleteValue("CurrentTitle")
            Else
                Registry.SetValue("HKEY_CURRENT_USER\Software\TALLENEX\S2P\", "CurrentTitle", before)
            End If
        End Try
    End Sub
End Class
