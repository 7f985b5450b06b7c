Imports System.Xml
Imports Microsoft.Win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Tab bar, top and status bars"
    ''' <summary>
    ''' The tab bar: five 48-px cells, Home, Programs, Contacts, Weather and Web Faves. Another tab
    ''' starts Timer4, which slides the lit tab (PictureBox6) to it.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Dim cell As Integer = Math.Min(MousePosition.X \ 48, 4)
        If cell + 1 <> whichpanel Then
            homemoving = cell * 48 - 6
            Timer4.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Moves the lit tab a step toward homemoving; there it opens the panel of that tab.
    ''' </summary>
    Private Sub Timer4_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer4.Tick
        PictureBox6.Left = PictureBox6.Left + Math.Sign(homemoving - PictureBox6.Left) * Math.Min(24, Math.Abs(homemoving - PictureBox6.Left))
        If PictureBox6.Left = homemoving Then
            Timer4.Enabled = False
            whichpanel = (homemoving + 6) \ 48 + 1
            Load_Panel()
        End If
    End Sub

    ''' <summary>
    ''' The lit tab shows the panel's next view: the next home front, program or contact page,
    ''' fresh weather or the next four favourites.
    ''' </summary>
    Private Sub PictureBox6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox6.Click
        If whichpanel = 1 Then
            front = (front + 1) Mod 3
            Load_Home()
            Paint_TopBar()
        ElseIf whichpanel = 2 Then
            Move_Right()
        ElseIf whichpanel = 3 Then
            Contact_Right()
        ElseIf whichpanel = 4 Then
            Load_Weather(1)
        ElseIf whichpanel = 5 Then
            FavoriteDown_Click(sender, e)
        End If
    End Sub

    Private Sub StatusBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusBar.Click
        ringerboxthere = 1 - ringerboxthere
        Paint_TopBar()
    End Sub

    ''' <summary>
    ''' With the ringer box up, the cell under the tap sets sound on, vibrate or off and the box
    ''' closes. Otherwise a tap is "previous page" on Contacts and Web Faves.
    ''' </summary>
    Private Sub TopBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TopBar.Click
        If TypeOf e Is MouseEventArgs AndAlso CType(e, MouseEventArgs).Button = MouseButtons.Right Then Exit Sub
        If ringerboxthere = 1 Then
            Dim x As Integer = MousePosition.X
            ringerboxthere = 0
            Paint_TopBar()
            If x >= 36 And x <= 66 Then
                OldSound = SoundType.On
            ElseIf x >= 105 And x <= 135 Then
                OldSound = SoundType.Vibrate
            ElseIf x >= 173 And x <= 203 Then
                OldSound = SoundType.None
            Else
                Exit Sub
            End If
            Dim sound As New SNDFILEINFO
            sound.sstType = OldSound
            SndSetSound(SoundEvent.All, sound, True)
        ElseIf whichpanel = 3 Then
            Contact_Left()
        ElseIf whichpanel = 5 Then
            FavoriteUp_Click(sender, e)
        End If
    End Sub

    ''' <summary>Saves the edited title of the page ContextMenu3_Popup opened.</summary>
    Private Sub TobBarButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TobBarButton.Click
        If whichpanel = 2 Then
            xmldoc.DocumentElement.Item("ProgramPages").Item("Page" & (ProgNumber / 9).ToString).SetAttribute("title", TopBarText.Text)
        ElseIf whichpanel = 3 Then
            xmldoc.DocumentElement.Item("ContactPages").Item("Page" & (ContactNumber / 9).ToString).SetAttribute("title", TopBarText.Text)
        ElseIf whichpanel = 5 Then
            xmldoc.DocumentElement.Item("FavePages").Item("Page" & (FavInt / 4).ToString).SetAttribute("title", TopBarText.Text)
        End If
        xmldoc.Save(MyDirectory + "\MusicFlo.xml")
        MenuItem1_Click(sender, e)
    End Sub

    ''' <summary>Leaves the title editor: the text box goes and the Ok button is behind the top bar again.</summary>
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        TopBarText.Visible = False
        TopBar.BringToFront()
        Me.Menu = Nothing
        Paint_TopBar()
    End Sub
#End Region

#Region "Home extras"
    Private Sub EventBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EventBox.Click
        System.Diagnostics.Process.Start(xmldoc.DocumentElement.Item("Calendar").GetAttribute("ref"), "")
    End Sub

    ''' <summary>
    ''' The music drawer. Down, only its top strip shows above the tab bar and a tap slides it up;
    ''' up, a tap on its strip slides it down and a tap on Prev, Play or Next sends that command to
    ''' the S2P player's window.
    ''' </summary>
    Private Sub S2PBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles S2PBox.Click
        Dim y As Integer = MousePosition.Y - S2PBox.Top
        If S2PUp = 1 AndAlso y >= 170 Then
            ' The player's WM_COMMAND identifiers for Prev, Play and Next.
            Dim S2PCommands() As Integer = {40001, 40002, 40003}
            SendMessage(FindWindow(Nothing, "S2P"), WM_COMMAND, New IntPtr(S2PCommands(Math.Min(MousePosition.X \ 80, 2))), IntPtr.Zero)
        ElseIf S2PUp = 0 Or y < 14 Then
            S2PUp = 1 - S2PUp
            Draw_S2P()
            Dim target As Integer = 57
            If S2PUp = 0 Then target = 268
            Do Until S2PBox.Top = target
                S2PBox.Top = S2PBox.Top + Math.Sign(target - S2PBox.Top) * Math.Min(30, Math.Abs(target - S2PBox.Top))
                Application.DoEvents()
            Loop
            Paint_TopBar()
        End If
    End Sub

    ''' <summary>
    ''' Draws the drawer: the strip, then the title and album art from S2P's registry values and
    ''' the Prev / Play / Next cells.
    ''' </summary>
    Private Sub Draw_S2P()
        Dim bb As New Bitmap(S2PBox.Width, S2PBox.Height)
        Dim g As Graphics = Graphics.FromImage(bb)
        Dim white As New SolidBrush(Color.White)
        Dim centre As New StringFormat
        centre.Alignment = StringAlignment.Center
        centre.LineAlignment = StringAlignment.Center
        g.Clear(Color.FromArgb(25, 25, 25))
        g.FillRectangle(New SolidBrush(Color.FromArgb(70, 70, 70)), 0, 0, S2PBox.Width, 14)
        g.DrawString("Music", New Font("Tahoma", 7, FontStyle.Regular), white, New Rectangle(0, 0, S2PBox.Width, 14), centre)
        CurrentTitle = Registry.GetValue("HKEY_CURRENT_USER\Software\TALLENEX\S2P\", "CurrentTitle", "")
        AlbumPic = Registry.GetValue("HKEY_CURRENT_USER\Software\TALLENEX\S2P\", "AlbumArt", "")
        g.DrawString(CurrentTitle, New Font("Tahoma", 10, FontStyle.Bold), white, New Rectangle(0, 18, S2PBox.Width, 24), centre)
        If System.IO.File.Exists(AlbumPic) Then g.DrawImage(New Bitmap(AlbumPic), New Rectangle(70, 46, 100, 100))
        Dim cells() As String = {"Prev", "Play", "Next"}
        For i As Integer = 0 To 2
            g.DrawRectangle(New Pen(Color.Gray), i * 80 + 2, 172, 76, 50)
            g.DrawString(cells(i), New Font("Tahoma", 10, FontStyle.Regular), white, New Rectangle(i * 80, 172, 80, 50), centre)
        Next
        g.Dispose()
        S2PBox.Image = bb
    End Sub
#End Region

End Class
