Imports System.Xml

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Weather settings"
    ''' <summary>Tap-and-hold on the weather page: the settings of whichcity in WeatherConfigPanel.</summary>
    Private Sub ContextMenu6_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu6.Popup
        ' whichcity names a child of the root of Weather.xml; if that child or its Location is
        ' missing, the chained Item calls give Nothing and this line throws.
        Dim Location As XmlElement = xmlweatherdoc.DocumentElement.Item(whichcity).Item("Location")
        ContText.Text = Location.GetAttribute("continent")
        CountryText.Text = Location.GetAttribute("country")
        StateText.Text = Location.GetAttribute("state")
        CityText.Text = Location.GetAttribute("city")
        MetricRadio.Checked = (IsMetric = 1)
        EnglishRadio.Checked = (IsMetric <> 1)
        ' Tag keeps the attribute as stored, with its #@MusicFlo# marker, so Button5_Click writes
        ' it back in that form; only the Bitmap path on the next line has the marker replaced by
        ' the program folder.
        WeatherSetPic.Tag = xmlweatherdoc.DocumentElement.GetAttribute("back")
        WeatherSetPic.Image = New Bitmap(xmlweatherdoc.DocumentElement.GetAttribute("back").Replace("#@MusicFlo#", MyDirectory))
        WeatherConfigPanel.Visible = True
        WeatherConfigPanel.BringToFront()
    End Sub

    ''' <summary>Saves the place, units and background, then fetches the place's weather.</summary>
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim City As XmlElement = xmlweatherdoc.DocumentElement.Item(whichcity)
        City.Item("Location").SetAttribute("continent", ContText.Text)
        City.Item("Location").SetAttribute("country", CountryText.Text)
        City.Item("Location").SetAttribute("state", StateText.Text)
        City.Item("Location").SetAttribute("city", CityText.Text)
        City.Item("City").SetAttribute("ref", CityText.Text)
        ' Units are stored as 1 for metric and 0 for English, the same test ContextMenu6_Popup
        ' reads back.
        IsMetric = If(MetricRadio.Checked, 1, 0)
        xmlweatherdoc.DocumentElement.SetAttribute("metric", IsMetric.ToString)
        xmlweatherdoc.DocumentElement.SetAttribute("back", WeatherSetPic.Tag)
        ' The file is written before Load_Weather(1) runs, so the new place and units are already
        ' on disk when the weather is loaded.
        xmlweatherdoc.Save(MyDirectory + "\Weather.xml")
        WeatherConfigPanel.Visible = False
        Load_Weather(1)
    End Sub

    ''' <summary>
    ''' Cancel only hides the panel; nothing is written, and the next Popup refills the fields from
    ''' Weather.xml.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        WeatherConfigPanel.Visible = False
    End Sub

    Private Sub WeatherSetPic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WeatherSetPic.Click
        ' As in Button2_Click, whatami is set before Fill_Tree opens the file tree, here starting
        ' at My Documents, to choose the weather background.
        whatami = 6
        Fill_Tree(Environment.GetFolderPath(Environment.SpecialFolder.Personal))
    End Sub
#End Region

End Class
