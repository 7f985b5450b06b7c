' Advances the contact launcher one page of nine to the right with a slide animation. Two banks of
' nine picture boxes take turns. The bank sitting on the slot positions Cont1xy to Cont9xy stays
' put while the other bank is filled from the Contacts element of xmldoc and parked 240 pixels to
' the right. Both banks then slide left together until the new one occupies the slots, and the
' outgoing bank's images are cleared. The shared ContactNumber field holds the first contact index
' of the page now shown and wraps to zero after contactmax.
Imports System.Drawing.Drawing2D

Imports Microsoft.WindowsMobile.PocketOutlook
Imports Microsoft.WindowsMobile.PocketOutlook.MessageInterception

Imports Microsoft.WindowsMobile.Telephony
Imports Microsoft.WindowsMobile.Status

Imports System.Xml

Imports OpenNETCF.Drawing
Imports OpenNETCF.Drawing.Imaging
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The visible bank is found only by comparing its first box's Left with Cont1xy.X. If neither
    ''' bank is exactly on the slot, for instance when this is called again while an earlier slide
    ''' is still running through DoEvents, no page is loaded and only the trailing repaint and
    ''' resets run.
    ''' </summary>
    Private Sub Contact_Right()
        ' Bank one (Program1 to Program9) is showing, so bank two (Program10 to Program18)
        ' receives the next page.
        If Program1.Left = Cont1xy.X Then
            ' contactmax is the first index of the last page. With it at 18, one call moves
            ' ContactNumber from 9 to 18. On the next call 18 equals contactmax, so it is set to
            ' -9, the add below makes it 0, and the list wraps to the first page.
            If ContactNumber = contactmax Then
                ContactNumber = -9
            End If

            ' ContactNumber now holds the first index of the new page, and the nine boxes take
            ' Contact n through Contact n+8; for example, Contact18 to Contact26 when n is 18.
            ContactNumber = ContactNumber + 9
            ' Item returns the first child element with that name, or Nothing. Each of the nine
            ' Contact elements for the page must therefore exist, or the GetAttribute call fails.
            ' The img attribute holds the picture path.
            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & ContactNumber.ToString).GetAttribute("img")
            ' Paths in the XML use the #@MusicFlo# marker in place of the program folder, and the
            ' marker is swapped for MyDirectory before the file is opened.
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            ' The Bitmap constructor loads the file at once and throws if the path does not lead
            ' to a readable image.
            App = New System.Drawing.Bitmap(AppRef)
            Program10.Image = App
            ' Name is set to the element name and Tag to its number attribute, so each box carries
            ' which contact it shows and that contact's number alongside the picture.
            Program10.Name = "Contact" & ContactNumber.ToString
            Program10.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & ContactNumber.ToString).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 1).ToString).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New System.Drawing.Bitmap(AppRef)
            Program11.Image = App
            Program11.Name = "Contact" & (ContactNumber + 1).ToString
            Program11.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 1).ToString).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 2).ToString).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New System.Drawing.Bitmap(AppRef)
            Program12.Image = App
            Program12.Name = "Contact" & (ContactNumber + 2).ToString
            Program12.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 2).ToString).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 3).ToString).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New System.Drawing.Bitmap(AppRef)
            Program13.Image = App
            Program13.Name = "Contact" & (ContactNumber + 3).ToString
            Program13.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 3).ToString).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 4).ToString).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New System.Drawing.Bitmap(AppRef)
            Program14.Image = App
            Program14.Name = "Contact" & (ContactNumber + 4).ToString
            Program14.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 4).ToString).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 5).ToString).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New System.Drawing.Bitmap(AppRef)
            Program15.Image = App
            Program15.Name = "Contact" & (ContactNumber + 5).ToString
            Program15.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 5).ToString).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 6).ToString).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New System.Drawing.Bitmap(AppRef)
            Program16.Image = App
            Program16.Name = "Contact" & (ContactNumber + 6).ToString
            Program16.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 6).ToString).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 7).ToString).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New System.Drawing.Bitmap(AppRef)
            Program17.Image = App
            Program17.Name = "Contact" & (ContactNumber + 7).ToString
            Program17.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 7).ToString).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 8).ToString).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New System.Drawing.Bitmap(AppRef)
            Program18.Image = App
            Program18.Name = "Contact" & (ContactNumber + 8).ToString
            Program18.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 8).ToString).GetAttribute("number")


            ' The incoming bank is parked one full slide width (240 px) right of the slots, which
            ' the six 40 px steps of the loop below cover exactly.
            Program10.Left = Cont1xy.X + 240
            Program11.Left = Cont2xy.X + 240
            Program12.Left = Cont3xy.X + 240
            Program13.Left = Cont4xy.X + 240
            Program14.Left = Cont5xy.X + 240
            Program15.Left = Cont6xy.X + 240
            Program16.Left = Cont7xy.X + 240
            Program17.Left = Cont8xy.X + 240
            Program18.Left = Cont9xy.X + 240
            ' contmovin counts up from -6 to 0, giving six steps. Both banks move in lockstep, so
            ' at the end the incoming bank sits at ContNxy.X and the outgoing one at ContNxy.X -
            ' 240.
            contmovin = -6
            Do While contmovin <> 0
                'Moves the 18 pics 40 px left
                Program1.Left -= 40
                Program2.Left -= 40
                Program3.Left -= 40
                Program4.Left -= 40
                Program5.Left -= 40
                Program6.Left -= 40
                Program7.Left -= 40
                Program8.Left -= 40
                Program9.Left -= 40
                Program10.Left -= 40
                Program11.Left -= 40
                Program12.Left -= 40
                Program13.Left -= 40
                Program14.Left -= 40
                Program15.Left -= 40
                Program16.Left -= 40
                Program17.Left -= 40
                Program18.Left -= 40
                'End of moving

                contmovin = contmovin + 1
                ' Lets the form process pending messages, including repaints, so each 40 px step
                ' is drawn and the motion is seen instead of one jump.
                Application.DoEvents()
            Loop

            ' The outgoing bank is now off to the left. Its boxes drop their references to the old
            ' page's bitmaps, and the next call refills and repositions this bank before it is
            ' shown again.
            Program1.Image = Nothing
            Program2.Image = Nothing
            Program3.Image = Nothing
            Program4.Image = Nothing
            Program5.Image = Nothing
            Program6.Image = Nothing
            Program7.Image = Nothing
            Program8.Image = Nothing
            Program9.Image = Nothing
            ' Puts contmovin back to its starting value of -6 after the loop has run it to 0.
            contmovin = -6
        ElseIf Program10.Left = Cont1xy.X Then
            ' Same wrap rule as the first branch: once contactmax is reached, the list restarts at
            ' contact 0.
            If ContactNumber = contactmax Then
                ContactNumber = -9
            End If

            ContactNumber = ContactNumber + 9
            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & ContactNumber.ToString).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New System.Drawing.Bitmap(AppRef)
            Program1.Image = App
            Program1.Name = "Contact" & ContactNumber.ToString
            Program1.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & ContactNumber.ToString).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 1).ToString).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New System.Drawing.Bitmap(AppRef)
            Program2.Image = App
            Program2.Name = "Contact" & (ContactNumber + 1).ToString
            Program2.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 1).ToString).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 2).ToString).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New System.Drawing.Bitmap(AppRef)
            Program3.Image = App
            Program3.Name = "Contact" & (ContactNumber + 2).ToString
            Program3.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 2).ToString).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 3).ToString).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New System.Drawing.Bitmap(AppRef)
            Program4.Image = App
            Program4.Name = "Contact" & (ContactNumber + 3).ToString
            Program4.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 3).ToString).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 4).ToString).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New System.Drawing.Bitmap(AppRef)
            Program5.Image = App
            Program5.Name = "Contact" & (ContactNumber + 4).ToString
            Program5.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 4).ToString).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 5).ToString).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New System.Drawing.Bitmap(AppRef)
            Program6.Image = App
            Program6.Name = "Contact" & (ContactNumber + 5).ToString
            Program6.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 5).ToString).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 6).ToString).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New System.Drawing.Bitmap(AppRef)
            Program7.Image = App
            Program7.Name = "Contact" & (ContactNumber + 6).ToString
            Program7.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 6).ToString).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 7).ToString).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New System.Drawing.Bitmap(AppRef)
            Program8.Image = App
            Program8.Name = "Contact" & (ContactNumber + 7).ToString
            Program8.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 7).ToString).GetAttribute("number")

            AppRef = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 8).ToString).GetAttribute("img")
            AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
            App = New System.Drawing.Bitmap(AppRef)
            Program9.Image = App
            Program9.Name = "Contact" & (ContactNumber + 8).ToString
            Program9.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (ContactNumber + 8).ToString).GetAttribute("number")

            ' Bank one is parked 240 px right of the slots, ready to slide in over the same
            ' distance that bank two slides out.
            Program1.Left = Cont1xy.X + 240
            Program2.Left = Cont2xy.X + 240
            Program3.Left = Cont3xy.X + 240
            Program4.Left = Cont4xy.X + 240
            Program5.Left = Cont5xy.X + 240
            Program6.Left = Cont6xy.X + 240
            Program7.Left = Cont7xy.X + 240
            Program8.Left = Cont8xy.X + 240
            Program9.Left = Cont9xy.X + 240
            contmovin = -6
            ' Same six-step, 240 px slide. The order in which the boxes move within a step does
            ' not matter, because DoEvents is only called after all eighteen have moved.
            Do While contmovin <> 0
                'Moves the 18 pics 40 px left
                Program1.Left -= 40
                Program2.Left -= 40
                Program3.Left -= 40
                Program4.Left -= 40
                Program5.Left -= 40
                Program6.Left -= 40
                Program7.Left -= 40
                Program8.Left -= 40
                Program9.Left -= 40
                Program10.Left -= 40
                Program11.Left -= 40
                Program12.Left -= 40
                Program13.Left -= 40
                Program14.Left -= 40
                Program15.Left -= 40
                Program16.Left -= 40
                Program17.Left -= 40
                Program18.Left -= 40
                'End of moving

                contmovin = contmovin + 1
                Application.DoEvents()
            Loop

            ' Bank two is now off screen to the left and loses its images. Its Name and Tag keep
            ' the previous page's values until it is refilled.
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
        ' Runs after either branch, and also when neither bank was on the slots.
        Paint_TopBar()
        ' clicked2 is reset to 0 on every call, whether or not a page was loaded.
        clicked2 = 0
        ' Clears the shared App field. The bitmap assigned last is still held by the picture box
        ' that shows it.
        App = Nothing
    End Sub

    ''' <summary>
    ''' Has the standard event-handler signature but an empty body, so invoking it has no effect.
    ''' </summary>
    Private Sub ContactDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

End Class
