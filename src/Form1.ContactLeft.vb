' Handles part of the main form's navigation: paging the contacts grid backward with a sliding
' animation, restoring the favorites screen when a favorites edit is cancelled, counting timer
' ticks, and titling the top bar when a context menu opens. Contact_Left keeps two banks of nine
' picture boxes, Program1–9 and Program10–18. On each call it fills whichever bank is off its
' slots with the previous nine contacts from the shared xmldoc, then slides both banks right
' together, so the two banks swap roles every time. Page position is held in ContactNumber,
' ProgNumber and FavInt as the first index of a page, and the popup handler divides that index by
' the page size to find the page title.
Imports System.Xml
Imports Microsoft.WindowsCE.Forms
Imports Microsoft.WindowsMobile.PocketOutlook

Imports System.Drawing.Imaging

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "ApplicationVariables"

#End Region

    ''' <summary>
    ''' Puts the four favorite slots back at fixed spots along y = 230, spaced about 43 pixels apart
    ''' from right to left, and reloads them through Load_Favs. Panel1 is raised first and the
    ''' status bar, top bar and two picture boxes after it, so those stay drawn above the panel;
    ''' reversing the order would hide them under it.
    ''' </summary>
    Private Sub FavCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FavCancel.Click
        Favorite1.Location = New Point(166, 230)
        Favorite2.Location = New Point(124, 230)
        Favorite3.Location = New Point(81, 230)
        Favorite4.Location = New Point(38, 230)
        Panel1.BringToFront()
        Load_Favs()
        ' Removing the form menu leaves no soft-key menu while this screen is showing.
        Me.Menu = Nothing
        StatusBar.BringToFront()
        TopBar.BringToFront()
        PictureBox1.BringToFront()
        PictureBox6.BringToFront()
    End Sub

    ''' <summary>
    ''' Counts Timer3 ticks in the shared field timed; the time each unit represents depends on the
    ''' timer's Interval.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        timed = timed + 1
    End Sub

    ''' <summary>
    ''' Shows the main menu and a top-bar title for the panel identified by whichpanel: 2 for
    ''' program pages, 3 for contact pages, 5 for favorite pages. Any other value leaves the menu
    ''' and top bar untouched.
    ''' </summary>
    Private Sub ContextMenu3_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu3.Popup
        If whichpanel = 2 Then
            Me.Menu = mainMenu1
            TopBarText.Visible = True
            TopBarText.BringToFront()
            TobBarButton.BringToFront()
            ' The "/" operator divides as Double, so ProgNumber must be a multiple of 9 for the
            ' page name to come out whole. For example, 18 / 9 gives "Page2", while 10 would ask
            ' for a fractional page name that Item does not find, returning Nothing.
            TopBarText.Text = xmldoc.DocumentElement.Item("ProgramPages").Item("Page" & (ProgNumber / 9).ToString).GetAttribute("title")
        ElseIf whichpanel = 3 Then
            Me.Menu = mainMenu1
            TopBarText.Visible = True
            TopBarText.BringToFront()
            TobBarButton.BringToFront()
            ' Same page arithmetic with nine contacts per page; Contact_Left keeps ContactNumber
            ' on multiples of nine as long as contactmax is one.
            TopBarText.Text = xmldoc.DocumentElement.Item("ContactPages").Item("Page" & (ContactNumber / 9).ToString).GetAttribute("title")
        ElseIf whichpanel = 5 Then
            Me.Menu = mainMenu1
            TopBarText.Visible = True
            TopBarText.BringToFront()
            TobBarButton.BringToFront()
            ' Favorite pages hold four entries, so FavInt is divided by 4; FavInt 8 selects
            ' "Page2".
            TopBarText.Text = xmldoc.DocumentElement.Item("FavePages").Item("Page" & (FavInt / 4).ToString).GetAttribute("title")
        End If
    End Sub


    ''' <summary>
    ''' Pages the contact grid back by nine entries, with the new page pushing the old one off to
    ''' the right.
    ''' </summary>
    Private Sub Contact_Left()
        ' Program1 sitting on the first slot means the Program1–9 bank is the visible one, so
        ' Program10–18 receives the previous page and slides in from the left.
        If Program1.Left = Cont1xy.X Then
            ' Wraps from the first page to the last. With contactmax = 27 and ContactNumber = 0,
            ' the value becomes 36 and then 27 after the subtraction below; otherwise 18 simply
            ' becomes 9.
            If ContactNumber = 0 Then ContactNumber = contactmax + 9
            ContactNumber = ContactNumber - 9
            ' Each slot reads Contact<n> for n from ContactNumber to ContactNumber + 8, so all
            ' nine elements must exist with img and number attributes, or Item returns Nothing.
            ' The "#@MusicFlo#" marker in the stored path is replaced with MyDirectory to form the
            ' bitmap's file path.
            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & ContactNumber.ToString()).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New Bitmap(AppRef)
            Program10.Image = App
            ' The control's Name becomes the XML element name and its Tag the number attribute, so
            ' each picture box carries its contact's identity along with the image.
            Program10.Name = "Contact" & ContactNumber.ToString()
            Program10.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & ContactNumber.ToString()).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 1).ToString()).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New Bitmap(AppRef)
            Program11.Image = App
            Program11.Name = "Contact" & (ContactNumber + 1).ToString()
            Program11.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 1).ToString()).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 2).ToString()).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New Bitmap(AppRef)
            Program12.Image = App
            Program12.Name = "Contact" & (ContactNumber + 2).ToString()
            Program12.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 2).ToString()).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 3).ToString()).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New Bitmap(AppRef)
            Program13.Image = App
            Program13.Name = "Contact" & (ContactNumber + 3).ToString()
            Program13.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 3).ToString()).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 4).ToString()).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New Bitmap(AppRef)
            Program14.Image = App
            Program14.Name = "Contact" & (ContactNumber + 4).ToString()
            Program14.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 4).ToString()).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 5).ToString()).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New Bitmap(AppRef)
            Program15.Image = App
            Program15.Name = "Contact" & (ContactNumber + 5).ToString()
            Program15.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 5).ToString()).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 6).ToString()).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New Bitmap(AppRef)
            Program16.Image = App
            Program16.Name = "Contact" & (ContactNumber + 6).ToString()
            Program16.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 6).ToString()).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 7).ToString()).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New Bitmap(AppRef)
            Program17.Image = App
            Program17.Name = "Contact" & (ContactNumber + 7).ToString()
            Program17.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 7).ToString()).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 8).ToString()).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New Bitmap(AppRef)
            Program18.Image = App
            Program18.Name = "Contact" & (ContactNumber + 8).ToString()
            Program18.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 8).ToString()).GetAttribute("number")

            ' Parks the incoming bank 240 pixels left of its home slots, so that six 40-pixel
            ' steps bring it exactly home.
            Program10.Left = Cont1xy.X - 240
            Program11.Left = Cont2xy.X - 240
            Program12.Left = Cont3xy.X - 240
            Program13.Left = Cont4xy.X - 240
            Program14.Left = Cont5xy.X - 240
            Program15.Left = Cont6xy.X - 240
            Program16.Left = Cont7xy.X - 240
            Program17.Left = Cont8xy.X - 240
            Program18.Left = Cont9xy.X - 240

            ' contmovin counts -6, -5, … up to 0, giving six passes. Each pass moves all eighteen
            ' boxes 40 pixels right, so the new bank lands on Cont1xy–Cont9xy and the old bank
            ' ends 240 pixels right of its slots.
            contmovin = -6
            Do Until contmovin = 0
                Program1.Left = Program1.Left + 40
                Program2.Left = Program2.Left + 40
                Program3.Left = Program3.Left + 40
                Program4.Left = Program4.Left + 40
                Program5.Left = Program5.Left + 40
                Program6.Left = Program6.Left + 40
                Program7.Left = Program7.Left + 40
                Program8.Left = Program8.Left + 40
                Program9.Left = Program9.Left + 40
                Program10.Left = Program10.Left + 40
                Program11.Left = Program11.Left + 40
                Program12.Left = Program12.Left + 40
                Program13.Left = Program13.Left + 40
                Program14.Left = Program14.Left + 40
                Program15.Left = Program15.Left + 40
                Program16.Left = Program16.Left + 40
                Program17.Left = Program17.Left + 40
                Program18.Left = Program18.Left + 40

                contmovin = contmovin + 1
                ' DoEvents lets the form repaint between steps; without it the loop would finish
                ' before any intermediate frame is drawn.
                Application.DoEvents()
            Loop
            ' The outgoing bank's images are dropped but its positions are kept. Program10 now
            ' holds the first slot, so the next call takes the other branch.
            Program1.Image = Nothing
            Program2.Image = Nothing
            Program3.Image = Nothing
            Program4.Image = Nothing
            Program5.Image = Nothing
            Program6.Image = Nothing
            Program7.Image = Nothing
            Program8.Image = Nothing
            Program9.Image = Nothing
            ' Leaves contmovin at -6, its starting value for the next slide.
            contmovin = -6
        ElseIf Program10.Left = Cont1xy.X Then
            ' Same wrap rule as the first branch: 0 becomes contactmax, and any other value drops
            ' by nine.
            If ContactNumber = 0 Then ContactNumber = contactmax + 9
            ContactNumber = ContactNumber - 9
            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & ContactNumber.ToString()).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New Bitmap(AppRef)
            Program1.Image = App
            Program1.Name = "Contact" & ContactNumber.ToString()
            Program1.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & ContactNumber.ToString()).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 1).ToString()).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New Bitmap(AppRef)
            Program2.Image = App
            Program2.Name = "Contact" & (ContactNumber + 1).ToString()
            Program2.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 1).ToString()).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 2).ToString()).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New Bitmap(AppRef)
            Program3.Image = App
            Program3.Name = "Contact" & (ContactNumber + 2).ToString()
            Program3.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 2).ToString()).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 3).ToString()).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New Bitmap(AppRef)
            Program4.Image = App
            Program4.Name = "Contact" & (ContactNumber + 3).ToString()
            Program4.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 3).ToString()).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 4).ToString()).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New Bitmap(AppRef)
            Program5.Image = App
            Program5.Name = "Contact" & (ContactNumber + 4).ToString()
            Program5.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 4).ToString()).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 5).ToString()).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New Bitmap(AppRef)
            Program6.Image = App
            Program6.Name = "Contact" & (ContactNumber + 5).ToString()
            Program6.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 5).ToString()).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 6).ToString()).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New Bitmap(AppRef)
            Program7.Image = App
            Program7.Name = "Contact" & (ContactNumber + 6).ToString()
            Program7.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 6).ToString()).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 7).ToString()).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New Bitmap(AppRef)
            Program8.Image = App
            Program8.Name = "Contact" & (ContactNumber + 7).ToString()
            Program8.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 7).ToString()).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 8).ToString()).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New Bitmap(AppRef)
            Program9.Image = App
            Program9.Name = "Contact" & (ContactNumber + 8).ToString()
            Program9.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 8).ToString()).GetAttribute("number")

            ' Same 240-pixel offset as in the first branch, now applied to the Program1–9 bank.
            Program1.Left = Cont1xy.X - 240
            Program2.Left = Cont2xy.X - 240
            Program3.Left = Cont3xy.X - 240
            Program4.Left = Cont4xy.X - 240
            Program5.Left = Cont5xy.X - 240
            Program6.Left = Cont6xy.X - 240
            Program7.Left = Cont7xy.X - 240
            Program8.Left = Cont8xy.X - 240
            Program9.Left = Cont9xy.X - 240

            ' Same six-step slide; afterwards Program1 is back on Cont1xy, so the first branch
            ' runs on the next call.
            contmovin = -6
            Do Until contmovin = 0
                Program1.Left = Program1.Left + 40
                Program2.Left = Program2.Left + 40
                Program3.Left = Program3.Left + 40
                Program4.Left = Program4.Left + 40
                Program5.Left = Program5.Left + 40
                Program6.Left = Program6.Left + 40
                Program7.Left = Program7.Left + 40
                Program8.Left = Program8.Left + 40
                Program9.Left = Program9.Left + 40
                Program10.Left = Program10.Left + 40
                Program11.Left = Program11.Left + 40
                Program12.Left = Program12.Left + 40
                Program13.Left = Program13.Left + 40
                Program14.Left = Program14.Left + 40
                Program15.Left = Program15.Left + 40
                Program16.Left = Program16.Left + 40
                Program17.Left = Program17.Left + 40
                Program18.Left = Program18.Left + 40

                contmovin = contmovin + 1
                Application.DoEvents()
            Loop
            ' Clears the images of the bank that slid out to the right.
            Program10.Image = Nothing
            Program11.Image = Nothing
            Program12.Image = Nothing
            Program13.Image = Nothing
            Program14.Image = Nothing
            Program15.Image = Nothing
            Program16.Image = Nothing
            Program17.Image = Nothing
            Program18.Image = Nothing

            contmovin = -6
        End If
        ' Runs after either branch, and also when neither bank is on the first slot, in which case
        ' nothing is loaded or moved.
        Paint_TopBar()
        ' clicked2 is reset to 0 whichever branch ran, including when none did.
        clicked2 = 0
        ' Drops the form-level reference to the last loaded bitmap; the picture box that received
        ' it still displays the image.
        App = Nothing

    End Sub

End Class
