''' <summary>
''' Tests the weather view on panel 4, whose settings open by holding HomeBack. Configure fills the
''' place fields and leaves the panel open, so each test then saves with Button5 or cancels with
''' Button6. Saving tests point Weather.xml at a local test server on its actual port and read
''' results from City1. A known city takes the service's conditions and the metric flag. An unknown
''' one keeps the stored code and temperature but records the new name. Colours sampled at fixed
''' pixels show what was drawn, including five day rows 42 pixels apart in the five-day view.
''' </summary>
Public Class WeatherTests
    Private Shared Function City() As XmlElement
        Return Doc("Weather.xml").DocumentElement("City1")
    End Function

    Private Shared Sub Configure(ByVal form As MusicFlo.Form1, ByVal continent As String, ByVal country As String, ByVal state As String, ByVal place As String)
        GoToPanel(form, 4)
        Hold(form.HomeBack, form.ContextMenu6)
        Assert.True(form.WeatherConfigPanel.Visible)
        form.ContText.Text = continent
        form.CountryText.Text = country
        form.StateText.Text = state
        form.CityText.Text = place
    End Sub

    <Fact>
    Public Sub SavingAKnownCityInMetricShowsTheServicesConditions()
        Dim server As WebServices.Server = Nothing
        Dim port As Integer = StartServices(server)
        Try
            Using form As MusicFlo.Form1 = Start(Sub(folder) EditFile("Weather.xml", "127.0.0.1:8089", "127.0.0.1:" & port))
                Configure(form, "Europe", "France", "Ile-de-France", "Paris")
                Assert.Equal(0, GetField(form, "IsMetric"))
                form.MetricRadio.Checked = True
                Tap(form.Button5)
                Assert.False(form.WeatherConfigPanel.Visible)
                Assert.Equal("1", Doc("Weather.xml").DocumentElement.GetAttribute("metric"))
                Assert.Equal("Paris", City()("City").GetAttribute("ref"))
                Assert.Equal("Paris", City()("Location").GetAttribute("city"))
                Assert.Equal("0", City()("Current").GetAttribute("code"))
                Assert.Equal("68", City()("Current").GetAttribute("temp"))
                Assert.Equal("66", City()("Day5").GetAttribute("hi"))
                Assert.Equal(Color.FromArgb(255, 210, 0).ToArgb(), CType(form.HomeBack.Image, Bitmap).GetPixel(120, 130).ToArgb())
            End Using
        Finally
            server.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub UnknownCityKeepsTheStoredConditions()
        Dim server As WebServices.Server = Nothing
        Dim port As Integer = StartServices(server)
        Try
            Using form As MusicFlo.Form1 = Start(Sub(folder) EditFile("Weather.xml", "127.0.0.1:8089", "127.0.0.1:" & port))
                Configure(form, "Europe", "Nowhere", "", "Atlantis")
                Tap(form.Button5)
                Assert.Equal("Atlantis", City()("Location").GetAttribute("city"))
                Assert.Equal("3", City()("Current").GetAttribute("code"))
                Assert.Equal("48", City()("Current").GetAttribute("temp"))
                Assert.Equal(Color.FromArgb(40, 90, 200).ToArgb(), CType(form.HomeBack.Image, Bitmap).GetPixel(120, 130).ToArgb())
            End Using
        Finally
            server.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub FiveDayViewDrawsFiveDays()
        Using form As MusicFlo.Form1 = Start()
            GoToPanel(form, 4)
            Tap(form.HomeBack, New Point(120, 150))
            Assert.Equal("5day", form.HomeBack.Tag)
            Dim colours() As Color = {Color.FromArgb(40, 90, 200), Color.FromArgb(150, 150, 150), Color.FromArgb(200, 200, 120), Color.FromArgb(255, 210, 0), Color.FromArgb(40, 90, 200)}
            For d As Integer = 0 To 4
                Assert.Equal(colours(d).ToArgb(), CType(form.HomeBack.Image, Bitmap).GetPixel(108, 62 + d * 42 + 18).ToArgb())
            Next
        End Using
    End Sub

    <Fact>
    Public Sub CancelChangesNothing()
        Using form As MusicFlo.Form1 = Start()
            Dim before As String = Doc("Weather.xml").OuterXml
            Configure(form, "Asia", "Japan", "Tokyo", "Tokyo")
            Tap(form.Button6)
            Assert.False(form.WeatherConfigPanel.Visible)
            Assert.Equal(before, Doc("Weather.xml").OuterXml)
        End Using
    End Sub
End Class
