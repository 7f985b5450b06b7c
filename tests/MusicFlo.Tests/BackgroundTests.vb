Imports System.IO
Imports Microsoft.WindowsMobile.Status

Public Class BackgroundTests
    <Fact>
    Public Sub HomeSettingsOpenWithTheCurrentChoicesAndSaveToConfig()
        ' The clock is fixed at 15:04 so the shown hour reveals the preference: 3 under the
        ' shipped 12-hour choice, 15 once HourRadioButton1 is saved.
        SystemState.Time = New Date(2026, 12, 15, 15, 4, 0)
        Try
            Using form As MusicFlo.Form1 = Start()
                Assert.Equal("3", GetField(form, "hour"))
                Hold(form.HomeBack, form.ContextMenu4)
                Assert.True(form.BackGroundPanel.Visible)
                Assert.Equal(1, GetField(form, "WhichBack"))
                Assert.True(form.HourRadioButton2.Checked)
                Assert.False(form.HourRadioButton1.Checked)
                Assert.True(form.DateRadioButton1.Checked)
                Assert.True(form.AMRadioButton1.Checked)
                ' The account names are those listed in Outlook.xml beside the program.
                Assert.Equal({"Mail", "Work Mail"}, form.EmailCombo.Items.Cast(Of String)().ToArray())
                Assert.Equal("Mail", form.EmailCombo.Text)
                Assert.False(form.ProgCombo.Visible)
                Assert.False(form.BGButton.Visible)

                form.HourRadioButton1.Checked = True
                form.DateRadioButton1.Checked = False
                form.DateRadioButton2.Checked = True
                form.EmailCombo.SelectedIndex = 1
                ' BGButton, hidden when the panel opens, shows once a choice has changed.
                Assert.True(form.BGButton.Visible)
                Tap(form.BGButton)
                Assert.False(form.BackGroundPanel.Visible)
                Dim config As XmlElement = Doc("Config.xml").DocumentElement
                Assert.Equal("1", config("Clock")("HourPref").GetAttribute("ref"))
                Assert.Equal("2", config("Date").GetAttribute("type"))
                Assert.Equal("Work Mail", config("Email").GetAttribute("ref"))
                Assert.Equal("15", GetField(form, "hour"))
            End Using
        Finally
            ' Setting Nothing hands SystemState.Time back to the machine's clock for the tests
            ' that follow.
            SystemState.Time = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub ProgramsBackgroundOpensOnlyWhileArmed()
        Using form As MusicFlo.Form1 = Start()
            GoToPanel(form, 2)
            ' On the programs panel a plain tap does nothing; only after a tap-and-hold does the
            ' next tap open the panel, with WhichBack 2 and the shipped count of 18.
            Tap(form.HomeBack)
            Assert.False(form.BackGroundPanel.Visible)
            Hold(form.HomeBack, form.ContextMenu4)
            Tap(form.HomeBack)
            Assert.True(form.BackGroundPanel.Visible)
            Assert.Equal(2, GetField(form, "WhichBack"))
            Assert.Equal("18", form.ProgCombo.Text)
            Assert.False(form.EmailCombo.Visible)
            Tap(form.BackCancelButton)
            Assert.False(form.BackGroundPanel.Visible)

            Hold(form.HomeBack, form.ContextMenu4)
            ' Left alone after a hold, three Timer3 ticks and one Timer2 tick stop Timer2, and the
            ' next tap no longer opens the panel.
            For i As Integer = 1 To 3
                Invoke(form.Timer3, "OnTick", EventArgs.Empty)
            Next
            Invoke(form.Timer2, "OnTick", EventArgs.Empty)
            Assert.False(form.Timer2.Enabled)
            Tap(form.HomeBack)
            Assert.False(form.BackGroundPanel.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub PictureSavedAsWebFavesBackgroundShowsUnderTheFavorites()
        ' The picture is made in a folder under My Documents, which PickPicture looks for at the
        ' tree's top level; Finally deletes that folder.
        Dim picture As String = MakePicture(Color.Red)
        Try
            Using form As MusicFlo.Form1 = Start()
                GoToPanel(form, 5)
                Hold(form.HomeBack, form.ContextMenu4)
                Tap(form.HomeBack)
                Tap(form.BackPreview)
                PickPicture(form)
                Assert.Equal(picture, form.BGText.Text)
                Assert.True(form.BackClearButton.Visible)
                Tap(form.BGButton)
                Assert.Equal(picture, Doc("MusicFlo.xml").DocumentElement("Backgrounds")("Back4").GetAttribute("ref"))
                ' Pixel (5,130) lies where the favourites page shows its background, so red there
                ' shows Back4 is drawn; after Clear it must no longer be red.
                Assert.Equal(Color.Red.ToArgb(), CType(form.HomeBack.Image, Bitmap).GetPixel(5, 130).ToArgb())
                Assert.True(form.Favorite1.Visible)

                Hold(form.HomeBack, form.ContextMenu4)
                Tap(form.HomeBack)
                Tap(form.BackClearButton)
                Tap(form.BGButton)
                Assert.Equal("", Doc("MusicFlo.xml").DocumentElement("Backgrounds")("Back4").GetAttribute("ref"))
                Assert.NotEqual(Color.Red.ToArgb(), CType(form.HomeBack.Image, Bitmap).GetPixel(5, 130).ToArgb())
            End Using
        Finally
            Directory.Delete(Path.GetDirectoryName(picture), True)
        End Try
    End Sub

    <Fact>
    Public Sub RaisingTheProgramCountAddsBlankEntriesAndAPage()
        Using form As MusicFlo.Form1 = Start()
            GoToPanel(form, 2)
            Hold(form.HomeBack, form.ContextMenu4)
            Tap(form.HomeBack)
            form.ProgCombo.SelectedItem = "27"
            Tap(form.BGButton)
            Dim root As XmlElement = Doc("MusicFlo.xml").DocumentElement
            ' Raising the count from 18 to 27 appends blank entries up to Program26 and makes
            ' three pages, nine per page; progmax 18 is the start of the last page, which two
            ' PictureBox6 taps reach.
            Assert.Equal(27, root("Programs").ChildNodes.Count)
            Assert.Equal("", root("Programs")("Program26").GetAttribute("path"))
            Assert.Equal("0", root("Programs")("Program26").GetAttribute("syscreated"))
            Assert.Equal(3, root("ProgramPages").ChildNodes.Count)
            Assert.Equal(18, GetField(form, "progmax"))
            Tap(form.PictureBox6)
            Tap(form.PictureBox6)
            Assert.Equal(18, GetField(form, "ProgNumber"))
        End Using
    End Sub
End Class
