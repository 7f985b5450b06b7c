Imports System.Xml

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Web Faves"
    ''' <summary>The next four favourites, back to the first after the last page.</summary>
    Private Sub FavoriteDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FavoriteDown.Click
        ' Pages start at multiples of four; on the last page FavInt is set to -4 so that adding
        ' four lands on 0. With favmax 8 the pages run 0, 4, 8, then 0 again.
        If FavInt = favmax Then FavInt = -4
        FavInt = FavInt + 4
        Load_Favs()
        Paint_TopBar()
    End Sub

    ''' <summary>The previous four favourites, round to the last page from the first.</summary>
    Private Sub FavoriteUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FavoriteUp.Click
        ' On the first page FavInt becomes favmax+4, so subtracting four lands on the last page:
        ' with favmax 8, page 0 goes to 8.
        If FavInt = 0 Then FavInt = favmax + 4
        FavInt = FavInt - 4
        Load_Favs()
        Paint_TopBar()
    End Sub

    ''' <summary>A tap on a favourite puts it in the preview.</summary>
    Private Sub Favorite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Favorite1.Click, Favorite2.Click, Favorite3.Click, Favorite4.Click
        ' A tap-and-hold arrives as a right-button Click before ContextMenu2's Popup, so right
        ' clicks are ignored here and leave the preview unchanged.
        If TypeOf e Is MouseEventArgs AndAlso CType(e, MouseEventArgs).Button = MouseButtons.Right Then Exit Sub
        Dim Fave As PictureBox = sender
        FavoritePreview.Image = Fave.Image
        FavoritePreview.Tag = Fave.Tag
        PreviewLabel.Text = Fave.Name
        ' WhichFav is the page start plus the slot, 0 to 3: on the page at FavInt 4, Favorite3
        ' gives 6.
        WhichFav = FavInt + Array.IndexOf(New PictureBox() {Favorite1, Favorite2, Favorite3, Favorite4}, Fave)
    End Sub

    Private Sub FavoritePreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FavoritePreview.Click
        If TypeOf e Is MouseEventArgs AndAlso CType(e, MouseEventArgs).Button = MouseButtons.Right Then Exit Sub
        ' The previewed favourite's Tag, its address, is passed to the browser program as its
        ' argument.
        System.Diagnostics.Process.Start(browser, FavoritePreview.Tag)
    End Sub

    ''' <summary>
    ''' Tap-and-hold on a favourite, or on the preview label for the previewed one: its settings
    ''' in WebSetPanel.
    ''' </summary>
    Private Sub ContextMenu2_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu2.Popup
        Dim Faves() As PictureBox = {Favorite1, Favorite2, Favorite3, Favorite4}
        Dim Place As Integer = 0
        ' Counting down means the lowest slot whose Tag equals the preview's wins; Place stays 0
        ' if no slot matches.
        For i As Integer = 3 To 0 Step -1
            If Faves(i).Tag = FavoritePreview.Tag Then Place = i
        Next
        ' A hold over a favourite overrides the match: the slot under the pointer is used, while a
        ' hold elsewhere, such as on the preview label, keeps the previewed one.
        For i As Integer = 0 To 3
            If Faves(i).Bounds.Contains(PointToClient(MousePosition)) Then Place = i
        Next
        WhichFav = FavInt + Place
        URLBox.Text = Faves(Place).Tag
        PictureBox7.Image = Faves(Place).Image
        ' Save stays hidden until Button1_Click has fetched a preview, because SaveButton_Click
        ' writes that picture.
        SaveButton.Visible = False
        WebSetPanel.Visible = True
        WebSetPanel.BringToFront()
    End Sub

    ''' <summary>Asks the preview service for a picture of the site (the typed address after "www.").</summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Client As New System.Net.WebClient
        preview = New Bitmap(New System.IO.MemoryStream(Client.DownloadData(xmlconfig.DocumentElement.Item("Preview").GetAttribute("ref") + Uri.EscapeDataString("www." + URLBox.Text))))
        PictureBox7.Image = preview
        SaveButton.Visible = True
    End Sub

    ''' <summary>Saves the previewed picture in Icons and the favourite with it.</summary>
    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' The picture and the entry both use WhichFav, for example Favorite6.png for the element
        ' Favorite6, which must already exist under Favorites in MusicFlo.xml.
        preview.Save(MyDirectory + "/Icons/Favorite" + WhichFav.ToString + ".png", System.Drawing.Imaging.ImageFormat.Png)
        Dim Entry As XmlElement = xmldoc.DocumentElement.Item("Favorites").Item("Favorite" + WhichFav.ToString)
        Entry.SetAttribute("url", URLBox.Text)
        Entry.SetAttribute("name", URLBox.Text)
        ' The path is stored with the #@MusicFlo# marker rather than MyDirectory itself.
        Entry.SetAttribute("img", "#@MusicFlo#/Icons/Favorite" + WhichFav.ToString + ".png")
        xmldoc.Save(MyDirectory + "\MusicFlo.xml")
        WebSetPanel.Visible = False
        Load_Favs()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        whatami = 4
        Fill_Tree(getPath(CSIDL_FAVORITES))
    End Sub

    ''' <summary>
    ''' The on-screen keyboard is shown while the address box has focus and hidden when the panel
    ''' itself takes focus.
    ''' </summary>
    Private Sub URLBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles URLBox.GotFocus
        InputPanel1.Enabled = True
    End Sub

    Private Sub WebSetPanel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles WebSetPanel.GotFocus
        InputPanel1.Enabled = False
    End Sub
#End Region

End Class
