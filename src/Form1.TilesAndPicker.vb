Imports System.IO
Imports System.Text
Imports System.Xml
Imports Microsoft.WindowsMobile.Telephony

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Tiles"
    ''' <summary>
    ''' A tap on a tile: on Programs it starts the tile's program (Tag the path, Name the param); on
    ''' Contacts it calls the tile's number (Tag), or opens the contact panel for an empty tile.
    ''' A right click is the tap-and-hold, which only opens the tile's settings.
    ''' </summary>
    Private Sub Program_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Program1.Click, Program2.Click, Program3.Click, Program4.Click, Program5.Click, Program6.Click, Program7.Click, Program8.Click, Program9.Click, Program10.Click, Program11.Click, Program12.Click, Program13.Click, Program14.Click, Program15.Click, Program16.Click, Program17.Click, Program18.Click
        If TypeOf e Is MouseEventArgs AndAlso CType(e, MouseEventArgs).Button = MouseButtons.Right Then Exit Sub
        Dim Tile As PictureBox = sender
        If whichpanel = 2 Then
            If Tile.Tag <> "" Then System.Diagnostics.Process.Start(Tile.Tag, Tile.Name)
        ElseIf whichpanel = 3 Then
            If Tile.Tag <> "" Then
                Phone.Talk(Tile.Tag)
            Else
                WhichContact = Tile.Name.Substring(7)
                Open_Contact()
            End If
        End If
    End Sub

    ''' <summary>The place (0 to 8) on its page of the visible tile under the pointer.</summary>
    Private Function Tile_Place() As Integer
        Dim Tiles() As PictureBox = {Program1, Program2, Program3, Program4, Program5, Program6, Program7, Program8, Program9, Program10, Program11, Program12, Program13, Program14, Program15, Program16, Program17, Program18}
        For i As Integer = 0 To 17
            If Tiles(i).Visible AndAlso Tiles(i).Bounds.Contains(PointToClient(MousePosition)) Then Return i Mod 9
        Next
        Return 0
    End Function
#End Region

#Region "Program settings"
    ''' <summary>Tap-and-hold on a program tile: its entry in the program settings panel.</summary>
    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu1.Popup
        ProgSaveNumber = (ProgNumber + Tile_Place()).ToString
        Dim Entry As XmlElement = xmldoc.DocumentElement.Item("Programs").Item("Program" + ProgSaveNumber)
        ProgPath.Text = Entry.GetAttribute("path")
        ProgParam.Text = Entry.GetAttribute("param")
        ProgNameText.Text = Entry.GetAttribute("name")
        previewpath = Entry.GetAttribute("img").Replace("#@MusicFlo#", MyDirectory)
        ProgPic.Image = New Bitmap(previewpath)
        ProgClear.Visible = (ProgPath.Text <> "")
        ProgSetPanel.Visible = True
        ProgSetPanel.BringToFront()
    End Sub

    Private Sub ProgSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProgSave.Click
        Dim Entry As XmlElement = xmldoc.DocumentElement.Item("Programs").Item("Program" + ProgSaveNumber)
        Entry.SetAttribute("path", ProgPath.Text)
        Entry.SetAttribute("param", ProgParam.Text)
        Entry.SetAttribute("name", ProgNameText.Text)
        Entry.SetAttribute("img", previewpath.Replace(MyDirectory, "#@MusicFlo#"))
        ' The entry's syscreated was set by CreateIcon or by the picture pick.
        xmldoc.Save(MyDirectory + "\MusicFlo.xml")
        ProgSetPanel.Visible = False
        Load_Progs()
    End Sub

    ''' <summary>Hides the panel and drops what a pick changed in the document (syscreated).</summary>
    Private Sub ProgCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProgCancel.Click
        ProgSetPanel.Visible = False
        xmldoc.Load(MyDirectory + "\MusicFlo.xml")
    End Sub

    Private Sub ProgClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProgClear.Click
        ProgPath.Text = ""
        ProgParam.Text = ""
        ProgNameText.Text = ""
        previewpath = MyDirectory + "/Icons/blank.png"
        xmldoc.DocumentElement.Item("Programs").Item("Program" + ProgSaveNumber).SetAttribute("syscreated", "0")
        ProgSave_Click(sender, e)
    End Sub
#End Region

#Region "Picker"
    ''' <summary>
    ''' Shows the picker on a folder: its subfolders, each with its files, then its own files.
    ''' whatami says what the pick is for: 1 a tile picture, 2 and 3 a program, 4 a favourite,
    ''' 5 a page background, 6 the weather background.
    ''' </summary>
    Private Sub Fill_Tree(ByVal folder As String)
        TreeView1.Nodes.Clear()
        For Each SubFolder As String In Directory.GetDirectories(folder)
            Dim Node As TreeNode = TreeView1.Nodes.Add(Path.GetFileName(SubFolder))
            For Each FileName As String In Directory.GetFiles(SubFolder)
                Node.Nodes.Add(Path.GetFileName(FileName)).Tag = FileName
            Next
        Next
        For Each FileName As String In Directory.GetFiles(folder)
            TreeView1.Nodes.Add(Path.GetFileName(FileName)).Tag = FileName
        Next
        TreeView1.Visible = True
        TreeSelect.Visible = True
        TreeCancel.Visible = True
        TreeView1.BringToFront()
        TreeSelect.BringToFront()
        TreeCancel.BringToFront()
    End Sub

    Private Sub ProgPic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProgPic.Click
        whatami = 1
        Fill_Tree(Environment.GetFolderPath(Environment.SpecialFolder.Personal))
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        whatami = 2
        Fill_Tree(getPath(CSIDL_PROGRAMS))
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        whatami = 3
        Fill_Tree(getPath(CSIDL_PROGRAM_FILES))
    End Sub

    ''' <summary>Applies the selected file as whatami says, then hides the picker.</summary>
    Private Sub TreeSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeSelect.Click
        If TreeView1.SelectedNode Is Nothing OrElse TreeView1.SelectedNode.Tag Is Nothing Then Exit Sub
        Dim Picked As String = TreeView1.SelectedNode.Tag
        If whatami = 1 Then
            ProgPic.Image = New Bitmap(Picked)
            previewpath = Picked
            xmldoc.DocumentElement.Item("Programs").Item("Program" + ProgSaveNumber).SetAttribute("syscreated", "0")
        ElseIf whatami = 2 Or whatami = 3 Then
            ' A shortcut gives its target as the path; the name is the picked file's, the icon the path's.
            ProgPath.Text = Picked
            If Path.GetExtension(Picked).ToLower = ".lnk" Then
                Dim Target As New StringBuilder(260)
                SHGetShortcutTarget(New StringBuilder(Picked), Target, 260)
                ProgPath.Text = Target.ToString
            End If
            ProgNameText.Text = Path.GetFileNameWithoutExtension(Picked)
            CreateIcon(GetIcons(ProgPath.Text))
        ElseIf whatami = 4 Then
            For Each UrlLine As String In File.ReadAllLines(Picked)
                If UrlLine.StartsWith("URL=") Then
                    URLBox.Text = UrlLine.Substring(4)
                    Exit For
                End If
            Next
        ElseIf whatami = 5 Then
            BGText.Text = Picked
            BackPreview.Image = New Bitmap(Picked)
            BackClearButton.Visible = True
            BGButton.Visible = True
        ElseIf whatami = 6 Then
            WeatherSetPic.Image = New Bitmap(Picked)
            WeatherSetPic.Tag = Picked
        End If
        TreeCancel_Click(sender, e)
    End Sub

    Private Sub TreeCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeCancel.Click
        TreeView1.Visible = False
        TreeSelect.Visible = False
        TreeCancel.Visible = False
    End Sub
#End Region

End Class
