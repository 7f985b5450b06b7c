Imports System.Xml
Imports Microsoft.WindowsMobile.Status
Imports OpenNETCF.Drawing.Imaging

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Start and bars"
    ''' <summary>
    ''' Loads the three settings files beside the program, sets the tile and clock layout, lays the
    ''' panels out full screen and opens the home panel.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MyDirectory = System.IO.Path.GetDirectoryName(GetType(Form1).Assembly.Location)
        xmldoc = New XmlDocument
        xmldoc.Load(MyDirectory + "\MusicFlo.xml")
        xmlconfig = New XmlDocument
        xmlconfig.Load(MyDirectory + "\Config.xml")
        xmlweatherdoc = New XmlDocument
        xmlweatherdoc.Load(MyDirectory + "\Weather.xml")
        browser = xmlconfig.DocumentElement.Item("Browser").GetAttribute("ref")
        EmailAccount = xmlconfig.DocumentElement.Item("Email").GetAttribute("ref")
        IsMetric = xmlweatherdoc.DocumentElement.GetAttribute("metric")

        ' Three rows of three 60x60 tiles between the top bar and the tab bar; contacts use the
        ' same slots.
        ProgWidth = 60
        ProgHeight = 60
        ContWidth = 60
        ContHeight = 60
        Prog1xy = New Point(15, 66)
        Prog2xy = New Point(90, 66)
        Prog3xy = New Point(165, 66)
        Prog4xy = New Point(15, 138)
        Prog5xy = New Point(90, 138)
        Prog6xy = New Point(165, 138)
        Prog7xy = New Point(15, 210)
        Prog8xy = New Point(90, 210)
        Prog9xy = New Point(165, 210)
        Cont1xy = Prog1xy
        Cont2xy = Prog2xy
        Cont3xy = Prog3xy
        Cont4xy = Prog4xy
        Cont5xy = Prog5xy
        Cont6xy = Prog6xy
        Cont7xy = Prog7xy
        Cont8xy = Prog8xy
        Cont9xy = Prog9xy
        ' The clock's hour and minute digits sit side by side at the data bar.
        HourBoxXY = New Point(xmlconfig.DocumentElement.Item("Databar").GetAttribute("x"), xmlconfig.DocumentElement.Item("Databar").GetAttribute("y"))
        HourBoxSize = New Size(75, 60)
        MinuteBoxXY = New Point(HourBoxXY.X + 95, HourBoxXY.Y)
        MinuteBoxSize = New Size(75, 60)
        ' The last page starts nine programs or contacts, or four favourites, before the end.
        progmax = xmldoc.DocumentElement.Item("Programs").ChildNodes.Count - 9
        contactmax = xmldoc.DocumentElement.Item("Contacts").ChildNodes.Count - 9
        favmax = xmldoc.DocumentElement.Item("Favorites").ChildNodes.Count - 4
        attrp = New System.Drawing.Imaging.ImageAttributes
        timedraws1 = New StringFormat

        Dim Factory As ImagingFactory = New ImagingFactoryClass
        Factory.CreateImageFromFile(MyDirectory + "\Icons\MTab.png", MTab)
        Factory.CreateImageFromFile(MyDirectory + "\Icons\Home.png", MainHome)
        Factory.CreateImageFromFile(MyDirectory + "\Icons\Programs.png", Progs)
        Factory.CreateImageFromFile(MyDirectory + "\Icons\Contacts.png", Peeps)
        Factory.CreateImageFromFile(MyDirectory + "\Icons\Weather.png", Weath)
        Factory.CreateImageFromFile(MyDirectory + "\Icons\Web.png", Inter)
        PictureBox1.Image = New Bitmap(MyDirectory + "/Icons/TabBar.png")

        ' The phone's screen: MousePosition (screen) and the form's rectangles must agree.
        Me.Location = New Point(0, 0)
        Panel1.Bounds = New Rectangle(0, 0, 240, 320)
        HomeBack.Bounds = New Rectangle(0, 0, 240, 320)
        Panel1.SendToBack()
        For Each SetPanel As Panel In New Panel() {ProgSetPanel, ContSetPanel, WebSetPanel, BackGroundPanel, WeatherConfigPanel}
            SetPanel.Bounds = New Rectangle(0, 0, 240, 320)
            SetPanel.Visible = False
        Next
        System_Colours(Me)
        ' The title editor waits behind the top bar until ContextMenu3 brings it up.
        TopBarText.Visible = False
        MenuItem1.Text = "Cancel"

        Timer1_Tick(Nothing, Nothing)
        whichpanel = 1
        front = 0
        whichcity = "City1"
        PictureBox6.Left = -6
        Load_Panel()
        Timer1.Interval = 1000
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Mono paints buttons and lists in their parent's colour with the form's text colour, both
    ''' black here; the phone drew them in the system's colours.
    ''' </summary>
    Private Sub System_Colours(ByVal parent As Control)
        For Each Child As Control In parent.Controls
            If TypeOf Child Is Button Then
                Child.BackColor = SystemColors.Control
                Child.ForeColor = SystemColors.ControlText
            ElseIf TypeOf Child Is ListControl Or TypeOf Child Is TreeView Then
                Child.BackColor = SystemColors.Window
                Child.ForeColor = SystemColors.WindowText
            End If
            System_Colours(Child)
        Next
    End Sub

    ''' <summary>
    ''' Once a second: reads the phone's clock, redraws the status bar and, on the home panel, the
    ''' clock when the minute has changed.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim lastminute As String = minute
        time = SystemState.Time
        If xmlconfig.DocumentElement.Item("Clock").Item("DST").GetAttribute("ref") = "1" Then time = time.AddHours(1)
        rhour = time.Hour
        rminute = time.Minute
        minute = time.ToString("mm")
        ' AM/PM shows only with the 12-hour clock and AMPref on.
        tod = ""
        If xmlconfig.DocumentElement.Item("Clock").Item("HourPref").GetAttribute("ref") <> "1" AndAlso xmlconfig.DocumentElement.Item("Clock").Item("AMPref").GetAttribute("ref") = "1" Then tod = time.ToString("tt", Globalization.CultureInfo.InvariantCulture)
        If xmlconfig.DocumentElement.Item("Clock").Item("HourPref").GetAttribute("ref") = "1" Then
            hour = time.ToString("HH")
        Else
            hour = time.ToString("%h")
        End If
        Service = SystemState.PhoneOperatorName
        BatteryLevel = SystemState.PowerBatteryLifePercent.ToString + "%"

        Dim bar As New Bitmap(240, 24)
        Dim g As Graphics = Graphics.FromImage(bar)
        Dim barfont As New Font("Tahoma", 9, FontStyle.Regular)
        Dim right As New StringFormat
        right.Alignment = StringAlignment.Far
        g.Clear(Color.Black)
        g.DrawString(Service, barfont, New SolidBrush(Color.White), 3, 4)
        g.DrawString((BatteryLevel + "   " + hour + ":" + minute + " " + tod).TrimEnd, barfont, New SolidBrush(Color.White), 237, 4, right)
        g.Dispose()
        StatusBar.Image = bar

        If whichpanel = 1 AndAlso minute <> lastminute Then
            Load_Home()
            Paint_TopBar()
        End If
    End Sub

    ''' <summary>
    ''' Draws the home page on HomeBack: its background, then the view that front selects: 0 the
    ''' clock and the message rows, 1 the next appointment in EventBox, 2 the tool list.
    ''' </summary>
    Private Sub Load_Home()
        Dim bb As Bitmap = Load_Back(1)
        Dim g As Graphics = Graphics.FromImage(bb)
        Dim white As New SolidBrush(Color.White)
        Dim shade As New SolidBrush(Color.FromArgb(90, Color.Black))
        Dim rowfont As New Font("Tahoma", 10, FontStyle.Regular)
        Dim centre As New StringFormat
        centre.Alignment = StringAlignment.Center
        centre.LineAlignment = StringAlignment.Center
        Appointment = SystemState.CalendarNextAppointmentSubject
        If Appointment = "" Then
            Appointment = "No upcoming appointments"
        Else
            Appointment = SystemState.CalendarNextAppointmentStart.ToShortTimeString() + "  " + Appointment
        End If
        If front = 0 Then
            Dim clockfont As New Font("Tahoma", 32, FontStyle.Bold)
            g.DrawString(hour, clockfont, white, New Rectangle(HourBoxXY, HourBoxSize), centre)
            g.DrawString(":", clockfont, white, New Rectangle(HourBoxXY.X + HourBoxSize.Width, HourBoxXY.Y, MinuteBoxXY.X - HourBoxXY.X - HourBoxSize.Width, HourBoxSize.Height), centre)
            g.DrawString(minute, clockfont, white, New Rectangle(MinuteBoxXY, MinuteBoxSize), centre)
            g.DrawString(tod, rowfont, white, MinuteBoxXY.X + MinuteBoxSize.Width, MinuteBoxXY.Y + 40)
            CallNum = SystemState.PhoneMissedCalls.ToString
            MailNum = SystemState.MessagingTotalEmailUnread.ToString
            SMSNum = SystemState.MessagingSmsUnread.ToString
            VMailNum = SystemState.MessagingVoiceMailTotalUnread.ToString
            ' The rows and cells are where HomeBack_Click looks for the taps.
            g.FillRectangle(shade, 12, 172, 216, 27)
            g.DrawString("Missed calls: " + CallNum, rowfont, white, 16, 177)
            g.FillRectangle(shade, 12, 200, 216, 30)
            g.DrawString(Appointment, rowfont, white, 16, 206)
            g.FillRectangle(shade, 12, 238, 216, 30)
            g.DrawString("Mail " + MailNum, rowfont, white, New Rectangle(12, 238, 72, 30), centre)
            g.DrawString("SMS " + SMSNum, rowfont, white, New Rectangle(85, 238, 72, 30), centre)
            g.DrawString("VMail " + VMailNum, rowfont, white, New Rectangle(157, 238, 72, 30), centre)
        ElseIf front = 1 Then
            Dim eventimage As New Bitmap(EventBox.Width, EventBox.Height)
            Dim ge As Graphics = Graphics.FromImage(eventimage)
            ge.Clear(Color.FromArgb(40, 40, 40))
            ge.DrawString("Next", rowfont, white, 4, 4)
            ge.DrawString(Appointment, rowfont, white, New RectangleF(4, 24, EventBox.Width - 8, EventBox.Height - 28))
            ge.Dispose()
            EventBox.Image = eventimage
        ElseIf front = 2 Then
            Dim tools() As String = {"wissystem", "callhistory", "hibernate", "htcSettings", "reset", "setvolume", "vjkeypress", "vjvolubilis"}
            For i As Integer = 0 To 7
                g.DrawString(tools(i), rowfont, white, 20 + (i Mod 2) * 100, HourBoxXY.Y + (i \ 2) * 20 + 2)
            Next
        End If
        g.Dispose()
        HomeBack.Image = bb
        EventBox.Visible = (front = 1)
    End Sub

    ''' <summary>
    ''' The page's background: its Back&lt;n&gt; picture, or the plain one in Icons when none is set
    ''' (n: 1 home, 2 programs, 3 contacts, 4 favourites).
    ''' </summary>
    Private Function Load_Back(ByVal n As Integer) As Bitmap
        BGRef = xmldoc.DocumentElement.Item("Backgrounds").Item("Back" & n.ToString).GetAttribute("ref")
        If BGRef = "" Then BGRef = "#@MusicFlo#/Icons/Back" & n.ToString & ".png"
        Dim bb As New Bitmap(240, 320)
        Dim g As Graphics = Graphics.FromImage(bb)
        g.DrawImage(New Bitmap(BGRef.Replace("#@MusicFlo#", MyDirectory)), New Rectangle(0, 0, 240, 320))
        g.Dispose()
        Return bb
    End Function

    ''' <summary>
    ''' Shows the controls of the panel that whichpanel names, hides the others' and loads it.
    ''' </summary>
    Private Sub Load_Panel()
        For Each Tile As Control In New Control() {Program1, Program2, Program3, Program4, Program5, Program6, Program7, Program8, Program9, Program10, Program11, Program12, Program13, Program14, Program15, Program16, Program17, Program18}
            Tile.Visible = (whichpanel = 2 Or whichpanel = 3)
            Tile.BringToFront()
        Next
        For Each Fave As Control In New Control() {FavoritePreview, Favorite1, Favorite2, Favorite3, Favorite4, PreviewLabel, FavoriteUp, FavoriteDown}
            Fave.Visible = (whichpanel = 5)
        Next
        EventBox.Visible = False
        EventBox.BringToFront()
        S2PBox.Visible = (whichpanel = 1)
        S2PUp = 0
        If whichpanel = 4 Then
            HomeBack.ContextMenu = ContextMenu6
        Else
            HomeBack.ContextMenu = ContextMenu4
        End If
        If whichpanel = 1 Then
            Load_Home()
            Create_Slider_Home()
            ' The music drawer rests with its strip just above the tab bar.
            S2PBox.Top = 268
            Draw_S2P()
            S2PBox.BringToFront()
        ElseIf whichpanel = 2 Then
            HomeBack.Image = Load_Back(2)
            Load_Progs()
            Create_Slider_Progs()
        ElseIf whichpanel = 3 Then
            HomeBack.Image = Load_Back(3)
            Load_Conts()
            Create_Slider_Conts()
        ElseIf whichpanel = 4 Then
            Load_Weather(0)
            Create_Slider_Weather()
        ElseIf whichpanel = 5 Then
            HomeBack.Image = Load_Back(4)
            Load_Favs()
            Create_Slider_Web()
        End If
        StatusBar.BringToFront()
        TopBar.BringToFront()
        PictureBox1.BringToFront()
        PictureBox6.BringToFront()
        Paint_TopBar()
    End Sub
#End Region

#Region "Weather"
    ''' <summary>
    ''' Draws the weather page of whichcity on HomeBack: the background, then the current conditions
    ''' or, when HomeBack.Tag is "5day", the five days. n = 1 first asks the weather service.
    ''' </summary>
    Private Sub Load_Weather(ByVal n As Integer)
        Dim City As XmlElement = xmlweatherdoc.DocumentElement.Item(whichcity)
        If n = 1 Then
            Dim Location As XmlElement = City.Item("Location")
            Try
                Dim Answer As New XmlDocument
                Answer.LoadXml(New System.Net.WebClient().DownloadString(xmlweatherdoc.DocumentElement.GetAttribute("service") + "?continent=" + Uri.EscapeDataString(Location.GetAttribute("continent")) + "&country=" + Uri.EscapeDataString(Location.GetAttribute("country")) + "&state=" + Uri.EscapeDataString(Location.GetAttribute("state")) + "&city=" + Uri.EscapeDataString(Location.GetAttribute("city"))))
                For Each Part As XmlElement In Answer.DocumentElement.ChildNodes
                    City.ReplaceChild(xmlweatherdoc.ImportNode(Part, True), City.Item(Part.Name))
                Next
                xmlweatherdoc.Save(MyDirectory + "\Weather.xml")
            Catch ex As System.Net.WebException
                ' The service does not know the place or cannot be reached: the stored conditions stay.
            End Try
        End If
        Dim bb As New Bitmap(240, 320)
        Dim g As Graphics = Graphics.FromImage(bb)
        Dim white As New SolidBrush(Color.White)
        Dim centre As New StringFormat
        centre.Alignment = StringAlignment.Center
        g.DrawImage(New Bitmap(xmlweatherdoc.DocumentElement.GetAttribute("back").Replace("#@MusicFlo#", MyDirectory)), New Rectangle(0, 0, 240, 320))
        If HomeBack.Tag = "5day" Then
            For d As Integer = 1 To 5
                Dim Day As XmlElement = City.Item("Day" & d.ToString)
                Dim y As Integer = 62 + (d - 1) * 42
                g.DrawString(Day.GetAttribute("name"), New Font("Tahoma", 10, FontStyle.Bold), white, 45, y + 10)
                g.DrawImage(New Bitmap(MyDirectory + "/Icons/Weather/" + Day.GetAttribute("code") + ".png"), New Rectangle(90, y, 36, 36))
                g.DrawString(Weather_Temp(Day.GetAttribute("hi")) + " / " + Weather_Temp(Day.GetAttribute("lo")), New Font("Tahoma", 10, FontStyle.Regular), white, 132, y + 10)
            Next
        Else
            conditionsnow = New Bitmap(MyDirectory + "/Icons/Weather/" + City.Item("Current").GetAttribute("code") + ".png")
            g.DrawImage(conditionsnow, New Rectangle(56, 70, 128, 128))
            g.DrawString(Weather_Temp(City.Item("Current").GetAttribute("temp")), New Font("Tahoma", 22, FontStyle.Bold), white, 120, 202, centre)
            g.DrawString(City.Item("Current").GetAttribute("text"), New Font("Tahoma", 11, FontStyle.Regular), white, 120, 244, centre)
        End If
        g.Dispose()
        HomeBack.Image = bb
        Paint_TopBar()
    End Sub

    ''' <summary>A stored Fahrenheit temperature as shown: in Celsius when metric.</summary>
    Private Function Weather_Temp(ByVal fahrenheit As String) As String
        If IsMetric = 1 Then Return Math.Round((CDbl(fahrenheit) - 32) * 5 / 9).ToString + "°C"
        Return fahrenheit + "°F"
    End Function
#End Region

End Class
