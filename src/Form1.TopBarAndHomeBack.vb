' Draws the 240 by 33 top bar image and handles taps on the large HomeBack picture for the current
' panel. It also builds program button images from icons. Paint_TopBar and HomeBack_Click both
' branch on shared form state: whichpanel selects the panel, front the home sub-view,
' ringerboxthere the ringer picker, S2PUp the music title, and whichcity and HomeBack.Tag the
' weather view. Tap handling compares the screen cursor position with fixed rectangles and either
' starts an external program, changes weather state and calls Load_Weather, or opens the
' background chooser panel. CreateIcon draws a button image, saves it as a PNG and flags the
' matching program entry in xmldoc.
Imports Microsoft.Win32
Imports Microsoft.WindowsMobile.Status
Imports System.Xml

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Class Variables"

    Private Const CSIDL_FONTS = 20
    ''' <summary>
    ''' Shell folder identifier passed to getPath to get the Windows folder, which is joined with
    ''' calendar.exe, clock.exe and tmail.exe below.
    ''' </summary>
    Private Const CSIDL_WINDOWS = 36

#End Region

#Region "Most Clicks and controls"
    ''' <summary>
    ''' Builds a new 240 by 33 bitmap on every call and assigns it to TopBar.Image. When
    ''' ringerboxthere is 1 it shows three ringer icons. Otherwise it shows the date at the top
    ''' right, a section label at the top left and a page title centred at the bottom.
    ''' </summary>
    Private Sub Paint_TopBar()
        If ringerboxthere = 1 Then
            ' The factory loads the PNG icons as IImage objects, which are drawn through a device
            ' context rather than through Graphics.DrawImage.
            Dim IF2 As OpenNETCF.Drawing.Imaging.ImagingFactory = New OpenNETCF.Drawing.Imaging.ImagingFactoryClass
            Dim bb As New Bitmap(240, 33)
            Dim GG3 As Graphics = Graphics.FromImage(bb)

            ' The source rectangle is only the first 1 pixel wide column of TopBarBack.png,
            ' stretched across all 240 pixels. The background art must therefore be at least 33
            ' pixels tall, and only its first column matters.
            GG3.DrawImage(New Bitmap(MyDirectory + "/Icons/TopBarBack.png"), New Rectangle(0, 0, 240, 33), New Rectangle(0, 0, 1, 33), GraphicsUnit.Pixel)

            Dim RingerIcon As OpenNETCF.Drawing.Imaging.IImage
            IF2.CreateImageFromFile(MyDirectory + "\Icons\soundon.png", RingerIcon)
            ' One device context serves all three icon draws. No Graphics call may run between
            ' GetHdc and the ReleaseHdc below.
            Dim GG3Thdc As IntPtr = GG3.GetHdc()
            ' Icons go from left to right as sound on, vibrate and sound off. RingerIcon is
            ' reloaded before each draw.
            RingerIcon.Draw(GG3Thdc, New OpenNETCF.Drawing.Imaging.RECT(36, 2, 66, 32), Nothing)

            IF2.CreateImageFromFile(MyDirectory + "\Icons\vibrate.png", RingerIcon)
            RingerIcon.Draw(GG3Thdc, New OpenNETCF.Drawing.Imaging.RECT(105, 2, 135, 32), Nothing)
            IF2.CreateImageFromFile(MyDirectory + "\Icons\soundoff.png", RingerIcon)
            RingerIcon.Draw(GG3Thdc, New OpenNETCF.Drawing.Imaging.RECT(173, 2, 203, 32), Nothing)
            GG3.ReleaseHdc(GG3Thdc)

            ' Setting bb to Nothing only drops the local reference, because TopBar keeps the
            ' bitmap alive.
            TopBar.Image = bb
            GG3.Dispose()
            bb = Nothing
        Else

            Dim bb As New Bitmap(240, 33)
            Dim GG3 As Graphics = Graphics.FromImage(bb)
            Dim dtype As Integer
            Dim datestring As StringFormat = New StringFormat
            ' The attribute string is converted to Integer, so a missing or non-numeric type
            ' throws here. A value of 1 draws the short date, 2 draws the long date, and any other
            ' number draws no date.
            dtype = xmlconfig.DocumentElement.Item("Date").GetAttribute("type")
            ' Far alignment at x = 240 puts the right edge of the date against the right edge of
            ' the bar.
            datestring.Alignment = StringAlignment.Far
            datestring.LineAlignment = StringAlignment.Near
            GG3.DrawImage(New Bitmap(MyDirectory + "/Icons/TopBarBack.png"), New Rectangle(0, 0, 240, 33), New Rectangle(0, 0, 1, 33), GraphicsUnit.Pixel)

            If dtype = 1 Then
                GG3.DrawString(SystemState.Time.ToShortDateString(), New Font("Tahoma", 10, FontStyle.Regular), New SolidBrush(Color.Gray), 240, 0, datestring)
            ElseIf dtype = 2 Then
                GG3.DrawString(SystemState.Time.ToLongDateString(), New Font("Tahoma", 10, FontStyle.Regular), New SolidBrush(Color.Gray), 240, 0, datestring)
            End If
            ' S2PUp is checked before whichpanel, so while it is 1 the music label and the
            ' CurrentTitle registry value replace any panel title. A missing CurrentTitle value
            ' falls back to the empty string default.
            If S2PUp = 1 Then
                datestring.Alignment = StringAlignment.Near
                datestring.LineAlignment = StringAlignment.Near
                GG3.DrawString("Music", New Font("Arial Narrow", 10, FontStyle.Regular), New SolidBrush(Color.Gray), 3, 0, datestring)
                ' Center and Far alignment at (120, 33) centres the title horizontally and sits it
                ' on the bottom edge of the bar. Every panel below uses the same placement.
                datestring.Alignment = StringAlignment.Center
                datestring.LineAlignment = StringAlignment.Far
                GG3.DrawString(Registry.GetValue("HKEY_CURRENT_USER\Software\TALLENEX\S2P\", "CurrentTitle", ""), New Font("Arial", 12, FontStyle.Bold), New SolidBrush(Color.Gray), 120, 33, datestring)
            ElseIf whichpanel = 1 Then


                ' The label drawn again after this If runs for every front value, so "Home" also
                ' appears when front is 2.
                If front = 0 Then
                    datestring.Alignment = StringAlignment.Near
                    datestring.LineAlignment = StringAlignment.Near
                    GG3.DrawString("Home", New Font("Arial Narrow", 10, FontStyle.Regular), New SolidBrush(Color.Gray), 3, 0, datestring)
                ElseIf front = 1 Then
                    datestring.Alignment = StringAlignment.Near
                    datestring.LineAlignment = StringAlignment.Near
                    GG3.DrawString("Home", New Font("Arial Narrow", 10, FontStyle.Regular), New SolidBrush(Color.Gray), 3, 0, datestring)

                    datestring.Alignment = StringAlignment.Center
                    datestring.LineAlignment = StringAlignment.Far
                    ' A ref of 1 shows rhour unchanged in 24 hour form. Any other value converts
                    ' it to 12 hour form with an AM or PM suffix.
                    If xmlconfig.DocumentElement.Item("Clock").Item("HourPref").GetAttribute("ref") = 1 Then
                        GG3.DrawString(rhour.ToString + ":" + minute, New Font("Arial", 12, FontStyle.Bold), New SolidBrush(Color.Gray), 120, 33, datestring)
                    Else
                        ' rhour itself is rewritten, so code that reads it later sees the 12 hour
                        ' value. Examples: 15 becomes 3 PM, 12 stays 12 PM, and 0 becomes 12 AM on
                        ' the branch below.
                        If rhour >= 12 Then
                            If rhour > 12 Then
                                rhour = rhour - 12
                                If rhour <= 0 Then
                                    rhour = 12
                                End If
                            End If
                            GG3.DrawString(rhour.ToString + ":" + minute + " PM", New Font("Arial", 12, FontStyle.Bold), New SolidBrush(Color.Gray), 120, 33, datestring)
                        Else
                            If rhour <= 0 Then rhour = 12
                            GG3.DrawString(rhour.ToString + ":" + minute + " AM", New Font("Arial", 12, FontStyle.Bold), New SolidBrush(Color.Gray), 120, 33, datestring)
                        End If
                    End If
                    ' These are taken from Now, not from rhour, so they stay in 24 hour form.
                    DrawHour = Now.Hour
                    DrawMinute = Now.Minute
                End If
                datestring.Alignment = StringAlignment.Near
                datestring.LineAlignment = StringAlignment.Near
                GG3.DrawString("Home", New Font("Arial Narrow", 10, FontStyle.Regular), New SolidBrush(Color.Gray), 3, 0, datestring)
            ElseIf whichpanel = 2 Then
                datestring.Alignment = StringAlignment.Near
                datestring.LineAlignment = StringAlignment.Near
                GG3.DrawString("Programs", New Font("Tahoma", 10, FontStyle.Regular), New SolidBrush(Color.Gray), 3, 0, datestring)
                datestring.Alignment = StringAlignment.Center
                datestring.LineAlignment = StringAlignment.Far
                ' VB's / operator divides in floating point, so ProgNumber 18 gives "Page2". A
                ' value that is not a multiple of 9, such as 10, gives "Page1.111…", which names
                ' no element, and GetAttribute on Nothing then throws.
                GG3.DrawString(xmldoc.DocumentElement.Item("ProgramPages").Item("Page" + (ProgNumber / 9).ToString).GetAttribute("title"), New Font("Arial", 12, FontStyle.Bold), New SolidBrush(Color.Gray), 120, 33, datestring)

            ElseIf whichpanel = 3 Then
                datestring.Alignment = StringAlignment.Near
                datestring.LineAlignment = StringAlignment.Near
                GG3.DrawString("Contacts", New Font("Tahoma", 10, FontStyle.Regular), New SolidBrush(Color.Gray), 3, 0, datestring)
                datestring.Alignment = StringAlignment.Center
                datestring.LineAlignment = StringAlignment.Far
                ' The same rule applies here: ContactNumber must be a multiple of 9 to name an
                ' existing ContactPages child.
                GG3.DrawString(xmldoc.DocumentElement.Item("ContactPages").Item("Page" + (ContactNumber / 9).ToString).GetAttribute("title"), New Font("Arial", 12, FontStyle.Bold), New SolidBrush(Color.Gray), 120, 33, datestring)

            ElseIf whichpanel = 4 Then
                datestring.Alignment = StringAlignment.Near
                datestring.LineAlignment = StringAlignment.Near
                GG3.DrawString("Weather", New Font("Tahoma", 10, FontStyle.Regular), New SolidBrush(Color.Gray), 3, 0, datestring)
                ' whichcity is the name of an element under the weather document root, one of
                ' City1 to City3 as cycled in HomeBack_Click.
                Dim LocationText As String = xmlweatherdoc.DocumentElement.Item(whichcity).Item("City").GetAttribute("ref")
                datestring.Alignment = StringAlignment.Center
                datestring.LineAlignment = StringAlignment.Far
                GG3.DrawString(LocationText, New Font("Tahoma", 12, FontStyle.Bold), New SolidBrush(Color.Gray), 120, 33, datestring)
            ElseIf whichpanel = 5 Then
                datestring.Alignment = StringAlignment.Near
                datestring.LineAlignment = StringAlignment.Near
                GG3.DrawString("Web Faves", New Font("Tahoma", 10, FontStyle.Regular), New SolidBrush(Color.Gray), 3, 0, datestring)
                datestring.Alignment = StringAlignment.Center
                datestring.LineAlignment = StringAlignment.Far
                ' Web Faves pages hold four entries, so FavInt must be a multiple of 4. For
                ' example, FavInt 8 gives "Page2".
                GG3.DrawString(xmldoc.DocumentElement.Item("FavePages").Item("Page" + (FavInt / 4).ToString).GetAttribute("title"), New Font("Arial", 12, FontStyle.Bold), New SolidBrush(Color.Gray), 120, 33, datestring)
            End If
            TopBar.Image = bb
            GG3.Dispose()
            bb = Nothing
        End If
    End Sub
    ''' <summary>
    ''' MousePosition is in screen coordinates. Every rectangle here therefore assumes the form and
    ''' HomeBack sit at fixed screen positions.
    ''' </summary>
    Private Sub HomeBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HomeBack.Click
        ' Right button clicks are ignored. Click events that carry no MouseEventArgs pass through.
        If TypeOf e Is MouseEventArgs AndAlso CType(e, MouseEventArgs).Button = MouseButtons.Right Then Exit Sub
        If whichpanel = 1 Then
            If front = 0 Then
                Dim HourBox As Rectangle = New Rectangle(HourBoxXY.X, HourBoxXY.Y, HourBoxSize.Width, HourBoxSize.Height)
                Dim MinuteBox As Rectangle = New Rectangle(MinuteBoxXY.X, MinuteBoxXY.Y, MinuteBoxSize.Width, MinuteBoxSize.Height)
                Dim calendarbox As Rectangle = New Rectangle(12, 200, 216, 30)
                Dim callbox As Rectangle = New Rectangle(12, 172, 216, 30)
                Dim emailbox As Rectangle = New Rectangle(12, 238, 72, 30)
                Dim smsbox As Rectangle = New Rectangle(85, 238, 72, 30)
                Dim vmail As Rectangle = New Rectangle(157, 238, 72, 30)
                ' The calendar, hour and minute tests are separate Ifs, outside the ElseIf chain.
                ' callbox covers y 172 to 201 and calendarbox covers y 200 to 229, so a tap at y
                ' 200 or 201 starts both the calendar and the call history.
                If calendarbox.Contains(MousePosition.X, MousePosition.Y) Then
                    Try
                        ' Any exception, including a missing Calendar element, falls back to
                        ' calendar.exe in the Windows folder. The fallback has no handler, so its
                        ' failure propagates.
                        System.Diagnostics.Process.Start(xmldoc.DocumentElement.Item("Calendar").GetAttribute("ref"), "")
                    Catch ex As Exception
                        System.Diagnostics.Process.Start(getPath(CSIDL_WINDOWS) + "\calendar.exe", "")
                    End Try
                End If
                '*****************HourBox is suppost to act like a button around the hour portion**********
                If HourBox.Contains(MousePosition.X, MousePosition.Y) Then
                    ' The hour and minute areas come from the HourBoxXY, HourBoxSize, MinuteBoxXY
                    ' and MinuteBoxSize fields and both open the same clock program.
                    System.Diagnostics.Process.Start(getPath(CSIDL_WINDOWS) + "\clock.exe", "")
                End If
                '*****************MinuteBox minutesection of the clock button
                If MinuteBox.Contains(MousePosition.X, MousePosition.Y) Then
                    System.Diagnostics.Process.Start(getPath(CSIDL_WINDOWS) + "\clock.exe", "")
                End If
                '*******************Call Logs************************
                If callbox.Contains(MousePosition.X, MousePosition.Y) Then
                    Try
                        System.Diagnostics.Process.Start(MyDirectory + "\ThirdParty\callhistory.exe", "")
                    Catch ex As Exception
                    End Try

                    '*******************Single Email account*************
                ElseIf emailbox.Contains(MousePosition.X, MousePosition.Y) Then
                    Try
                        ' Chr(34) wraps EmailAccount in double quotes so that a name containing
                        ' spaces reaches the -service switch as one argument.
                        System.Diagnostics.Process.Start(getPath(CSIDL_WINDOWS) + "\tmail.exe", "-service " + Chr(34) + EmailAccount + Chr(34))
                    Catch ex As Exception
                    End Try

                    '******************* single sms **************
                ElseIf smsbox.Contains(MousePosition.X, MousePosition.Y) Then
                    Try
                        System.Diagnostics.Process.Start(getPath(CSIDL_WINDOWS) + "\tmail.exe", "-service " + Chr(34) + "SMS" + Chr(34))
                    Catch ex As Exception
                    End Try
                    '*****************VMAIL **********************
                ElseIf vmail.Contains(MousePosition.X, MousePosition.Y) Then
                    Try
                        System.Diagnostics.Process.Start(MyDirectory + "\ThirdParty\MakeVmail.exe", "")
                    Catch ex As Exception
                    End Try
                End If
            ElseIf front = 1 Then
            ElseIf front = 2 Then
                ' Only the Y of the Databar position is used. The grid is two columns (x 20 to 119
                ' and 120 to 219) by four 20 pixel rows. With y = 150 the rows start at 150, 170,
                ' 190 and 210. These launches have no Try, so a missing executable throws out of
                ' the handler.
                Dim JumpIn As Point = New Point(xmlconfig.DocumentElement.Item("Databar").GetAttribute("x"), xmlconfig.DocumentElement.Item("Databar").GetAttribute("y"))
                Dim LeftSide As Rectangle = New Rectangle(20, JumpIn.Y, 100, 20)
                Dim RightSide As Rectangle = New Rectangle(120, JumpIn.Y, 100, 20)
                Dim LeftSide2 As Rectangle = New Rectangle(20, JumpIn.Y + 20, 100, 20)
                Dim RightSide2 As Rectangle = New Rectangle(120, JumpIn.Y + 20, 100, 20)
                Dim LeftSide3 As Rectangle = New Rectangle(20, JumpIn.Y + 40, 100, 20)
                Dim RightSide3 As Rectangle = New Rectangle(120, JumpIn.Y + 40, 100, 20)
                Dim LeftSide4 As Rectangle = New Rectangle(20, JumpIn.Y + 60, 100, 20)
                Dim RightSide4 As Rectangle = New Rectangle(120, JumpIn.Y + 60, 100, 20)
                If LeftSide.Contains(MousePosition.X, MousePosition.Y) Then
                    System.Diagnostics.Process.Start(MyDirectory + "\ThirdParty\wissystem.exe", "")
                ElseIf RightSide.Contains(MousePosition.X, MousePosition.Y) Then
                    System.Diagnostics.Process.Start(MyDirectory + "\ThirdParty\callhistory.exe", "")
                ElseIf LeftSide2.Contains(MousePosition.X, MousePosition.Y) Then
                    System.Diagnostics.Process.Start(MyDirectory + "\ThirdParty\hibernate.exe", "")
                ElseIf RightSide2.Contains(MousePosition.X, MousePosition.Y) Then
                    System.Diagnostics.Process.Start(MyDirectory + "\ThirdParty\htcSettings.exe", "")
                ElseIf LeftSide3.Contains(MousePosition.X, MousePosition.Y) Then
                    System.Diagnostics.Process.Start(MyDirectory + "\ThirdParty\reset.exe", "")
                ElseIf RightSide3.Contains(MousePosition.X, MousePosition.Y) Then
                    System.Diagnostics.Process.Start(MyDirectory + "\ThirdParty\setvolume.exe", "")
                ElseIf LeftSide4.Contains(MousePosition.X, MousePosition.Y) Then
                    System.Diagnostics.Process.Start(MyDirectory + "\ThirdParty\vjkeypress.exe", "")
                ElseIf RightSide4.Contains(MousePosition.X, MousePosition.Y) Then
                    System.Diagnostics.Process.Start(MyDirectory + "\ThirdParty\vjvolubilis.exe", "")
                End If
            End If
        ElseIf whichpanel = 2 Then
            ' The background chooser opens only while Timer2 is running, and the handler stops the
            ' timer. WhichBack tells the chooser which page background it edits. Panels 3 and 5
            ' repeat this pattern, each showing only its own combo box and label and hiding the
            ' clock and date settings.
            If Timer2.Enabled = True Then
                WhichBack = 2
                Timer2.Enabled = False
                BackLabel.Text = "Program Back"
                BackPreview.Image = HomeBack.Image
                BackGroundPanel.Show()
                BackGroundPanel.BringToFront()
                FavComboBox.Visible = False
                FavComLab.Visible = False
                ContCombo.Visible = False
                ContComLab.Visible = False
                ProgCombo.Visible = True
                ProgComLab.Visible = True
                AMRadioButton1.Visible = False
                AMRadioButton2.Visible = False
                HourRadioButton1.Visible = False
                HourRadioButton2.Visible = False
                DateRadioButton1.Visible = False
                DateRadioButton2.Visible = False
                Clocksetlabel.Visible = False
                AMsetlabel.Visible = False
                Datesetlabel.Visible = False

            End If
        ElseIf whichpanel = 3 Then
            If Timer2.Enabled = True Then
                Timer2.Enabled = False
                WhichBack = 3
                BackLabel.Text = "Contact Back"
                ContCombo.Visible = True
                ContComLab.Visible = True
                ProgCombo.Visible = False
                ProgComLab.Visible = False
                FavComboBox.Visible = False
                FavComLab.Visible = False
                AMRadioButton1.Visible = False
                AMRadioButton2.Visible = False
                HourRadioButton1.Visible = False
                HourRadioButton2.Visible = False
                DateRadioButton1.Visible = False
                DateRadioButton2.Visible = False
                Clocksetlabel.Visible = False
                AMsetlabel.Visible = False
                Datesetlabel.Visible = False
                BackPreview.Image = HomeBack.Image
                BackGroundPanel.Show()
                BackGroundPanel.BringToFront()
            End If
        ElseIf whichpanel = 4 Then
            ' Weather tap zones: LeftDi covers x 0 to 39 and Centerx covers x 40 to 199, both for
            ' y 57 to 274. RightDi covers x 200 to 279 for y 97 to 274. HoursX covers x 200 to 239
            ' for y 57 to 96. HoursX ends where RightDi starts, so none of the zones overlap.
            Dim LeftDi As Rectangle = New Rectangle(0, 57, 40, 218)
            Dim RightDi As Rectangle = New Rectangle(200, 97, 80, 178)
            Dim Centerx As Rectangle = New Rectangle(40, 57, 160, 218)
            Dim HoursX As Rectangle = New Rectangle(200, 57, 40, 40)
            ' Tag holds the weather view, "current" or "5day". Any other Tag value makes taps do
            ' nothing, and HoursX responds only in the current view.
            If HomeBack.Tag = "current" Then
                If HoursX.Contains(MousePosition.X, MousePosition.Y) Then
                    Try
                        ' If the WeatherArrow program cannot be started, a forecast address is
                        ' built from the continent, country, state and city attributes of the
                        ' selected city and passed to the browser program. That fallback also has
                        ' no handler.
                        System.Diagnostics.Process.Start(xmldoc.DocumentElement.Item("WeatherArrow").GetAttribute("ref"), "")
                    Catch ex As Exception
                        System.Diagnostics.Process.Start(browser, "http://www.accuweather.com/m/" + xmlweatherdoc.DocumentElement.Item(whichcity).Item("Location").GetAttribute("continent") + "/" + xmlweatherdoc.DocumentElement.Item(whichcity).Item("Location").GetAttribute("country") + "/" + xmlweatherdoc.DocumentElement.Item(whichcity).Item("Location").GetAttribute("state") + "/" + xmlweatherdoc.DocumentElement.Item(whichcity).Item("Location").GetAttribute("city") + "/forecast.aspx")
                    End Try
                ElseIf RightDi.Contains(MousePosition.X, MousePosition.Y) Then
                    ' The right zone cycles City1, City2, City3 and back to City1, and the left
                    ' zone cycles in reverse. If whichcity holds any other value, nothing changes
                    ' and no reload happens.
                    If whichcity = "City1" Then
                        whichcity = "City2"
                        Load_Weather(0)
                    ElseIf whichcity = "City2" Then
                        whichcity = "City3"
                        Load_Weather(0)
                    ElseIf whichcity = "City3" Then
                        whichcity = "City1"
                        Load_Weather(0)
                    End If

                ElseIf LeftDi.Contains(MousePosition.X, MousePosition.Y) Then
                    If whichcity = "City1" Then
                        whichcity = "City3"
                        Load_Weather(0)
                    ElseIf whichcity = "City2" Then
                        whichcity = "City1"
                        Load_Weather(0)
                    ElseIf whichcity = "City3" Then
                        whichcity = "City2"
                        Load_Weather(0)
                    End If
                ElseIf Centerx.Contains(MousePosition.X, MousePosition.Y) Then
                    ' The centre zone switches the view and reloads it through Load_Weather(0),
                    ' the same call used after a city change.
                    HomeBack.Tag = "5day"
                    Load_Weather(0)

                End If
            ElseIf HomeBack.Tag = "5day" Then
                ' The 5 day view has the same left and right city cycling but no HoursX action.
                ' Its centre tap returns to the current view.
                If RightDi.Contains(MousePosition.X, MousePosition.Y) Then
                    If whichcity = "City1" Then
                        whichcity = "City2"
                        Load_Weather(0)
                    ElseIf whichcity = "City2" Then
                        whichcity = "City3"
                        Load_Weather(0)
                    ElseIf whichcity = "City3" Then
                        whichcity = "City1"
                        Load_Weather(0)
                    End If

                ElseIf LeftDi.Contains(MousePosition.X, MousePosition.Y) Then
                    If whichcity = "City1" Then
                        whichcity = "City3"
                        Load_Weather(0)
                    ElseIf whichcity = "City2" Then
                        whichcity = "City1"
                        Load_Weather(0)
                    ElseIf whichcity = "City3" Then
                        whichcity = "City2"
                        Load_Weather(0)
                    End If
                ElseIf Centerx.Contains(MousePosition.X, MousePosition.Y) Then
                    HomeBack.Tag = "current"
                    Load_Weather(0)
                End If
            End If
        ElseIf whichpanel = 5 Then
            ' The same Timer2 gate opens the chooser for the Web Faves pages, showing only the
            ' favourites combo box.
            If Timer2.Enabled = True Then
                Timer2.Enabled = False
                ContCombo.Visible = False
                ContComLab.Visible = False
                ProgCombo.Visible = False
                ProgComLab.Visible = False
                FavComboBox.Visible = True
                FavComLab.Visible = True
                AMRadioButton1.Visible = False
                AMRadioButton2.Visible = False
                HourRadioButton1.Visible = False
                HourRadioButton2.Visible = False
                DateRadioButton1.Visible = False
                DateRadioButton2.Visible = False
                Clocksetlabel.Visible = False
                AMsetlabel.Visible = False
                Datesetlabel.Visible = False
                WhichBack = 4  ' trick to set the background on fav pages.
                BackPreview.Image = HomeBack.Image
                BackGroundPanel.Show()
                BackGroundPanel.BringToFront()
                BackLabel.Text = "Favs Background"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Composes a ProgWidth by ProgHeight button in three layers: a magenta fill,
    ''' buttonblanksys.png and the given icon centred on top. It saves the result as
    ''' Icons/&lt;ProgSaveNumber&gt;.png and then points previewpath and ProgPic at it.
    ''' </summary>
    Private Sub CreateIcon(ByVal thisIcon As Icon)

        Dim IF2 As OpenNETCF.Drawing.Imaging.ImagingFactory = New OpenNETCF.Drawing.Imaging.ImagingFactoryClass
        Dim bmptemp As New Bitmap(ProgWidth, ProgHeight)
        Dim G3 As Graphics = Graphics.FromImage(bmptemp)
        Try

            ' Any pixel that the button image leaves uncovered stays magenta in the saved PNG.
            G3.Clear(Color.Magenta)
            Dim ButtonImage As OpenNETCF.Drawing.Imaging.IImage
            IF2.CreateImageFromFile(MyDirectory + "\Icons\buttonblanksys.png", ButtonImage)
            Dim G3Thdc As IntPtr = G3.GetHdc()
            ButtonImage.Draw(G3Thdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, ProgWidth, ProgHeight), Nothing)
            G3.ReleaseHdc(G3Thdc)
            ' The / operator yields a Double that is rounded to the nearest even integer for
            ' DrawIcon. For example, width 60 with a 32 pixel icon gives 14, and width 61 gives
            ' 14.5, which rounds to 14.
            G3.DrawIcon(thisIcon, (ProgWidth - thisIcon.Width) / 2, (ProgHeight - thisIcon.Height) / 2)
            'save to file with num.png in file

            bmptemp.Save(MyDirectory + "/Icons/" + ProgSaveNumber.ToString + ".png", System.Drawing.Imaging.ImageFormat.Png)
            ' This runs only after Save succeeds, because an exception in Save jumps straight to
            ' the Catch.
            previewpath = MyDirectory + "/Icons/" + ProgSaveNumber.ToString + ".png"
            ProgPic.Image = bmptemp
            G3.Dispose()
            ' If the Program element is missing, this line throws after the file, previewpath and
            ' ProgPic have already been updated, so only the attribute is skipped. xmldoc is
            ' changed in memory here and is not written to disk.
            xmldoc.DocumentElement.Item("Programs").Item("Program" + ProgSaveNumber.ToString).SetAttribute("syscreated", 1)

        Catch ex As Exception
        End Try
        ' All errors above are swallowed. If the save fails, ProgPic, previewpath and "syscreated"
        ' keep their old values.
        G3.Dispose()
        ' Only the local reference is cleared, because ProgPic still holds the bitmap.
        bmptemp = Nothing
    End Sub
#End Region

End Class
