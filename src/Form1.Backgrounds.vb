Imports System.Xml
Imports Microsoft.WindowsMobile.PocketOutlook

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Backgrounds and page settings"
    ''' <summary>
    ''' Tap-and-hold on the page background. Home opens BackGroundPanel at once with the home
    ''' settings; Programs, Contacts and Web Faves arm the page for three seconds, so that the next
    ''' tap on the background (HomeBack_Click) opens it with the page's count.
    ''' </summary>
    Private Sub ContextMenu4_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu4.Popup
        ' Clock is read before the branch but only used on Home, so Config.xml must have a Clock
        ' element even when another page is being set up.
        Dim Clock As XmlElement = xmlconfig.DocumentElement.Item("Clock")
        ' Back numbers follow BGButton_Click: 1 Home, 2 Programs, 3 Contacts, 4 Web Faves, so
        ' panel 5 is mapped onto Back4.
        If whichpanel = 1 Then
            WhichBack = 1
        ElseIf whichpanel = 5 Then
            WhichBack = 4
        Else
            WhichBack = whichpanel
        End If
        BGText.Text = xmldoc.DocumentElement.Item("Backgrounds").Item("Back" & WhichBack.ToString).GetAttribute("ref")
        ' The Clear button is offered only while a background path is stored.
        BackClearButton.Visible = (BGText.Text <> "")
        ' The combos list total entry counts as strings. progmax is the first index of the last
        ' page, so progmax 18 selects "27", three pages of nine; favourites add 4 instead.
        ProgCombo.SelectedItem = (progmax + 9).ToString
        ContCombo.SelectedItem = (contactmax + 9).ToString
        FavComboBox.SelectedItem = (favmax + 4).ToString
        For Each HomeOnly As Control In New Control() {HourRadioButton1, HourRadioButton2, AMRadioButton1, AMRadioButton2, DateRadioButton1, DateRadioButton2, DSTCheckBox, Clocksetlabel, AMsetlabel, Datesetlabel, Label1, EmailCombo}
            HomeOnly.Visible = (whichpanel = 1)
        Next
        If whichpanel = 1 Then
            BackLabel.Text = "Home Back"
            HourRadioButton1.Checked = (Clock.Item("HourPref").GetAttribute("ref") = "1")
            HourRadioButton2.Checked = Not HourRadioButton1.Checked
            AMRadioButton1.Checked = (Clock.Item("AMPref").GetAttribute("ref") = "1")
            AMRadioButton2.Checked = Not AMRadioButton1.Checked
            DateRadioButton1.Checked = (xmlconfig.DocumentElement.Item("Date").GetAttribute("type") = "1")
            ' A date type other than "1" or "2" leaves both buttons unchecked.
            DateRadioButton2.Checked = (xmlconfig.DocumentElement.Item("Date").GetAttribute("type") = "2")
            DSTCheckBox.Checked = (Clock.Item("DST").GetAttribute("ref") = "1")
            ' Load_Outlook is called before newoutlook.EmailAccounts is read.
            Load_Outlook()
            EmailCombo.Items.Clear()
            For Each Account As EmailAccount In newoutlook.EmailAccounts
                EmailCombo.Items.Add(Account.Name)
            Next
            ' The saved account name is matched against the freshly filled list.
            EmailCombo.SelectedItem = EmailAccount
            For Each CountOnly As Control In New Control() {ProgCombo, ProgComLab, ContCombo, ContComLab, FavComboBox, FavComLab}
                CountOnly.Visible = False
            Next
            BackPreview.Image = HomeBack.Image
            BackGroundPanel.Show()
            BackGroundPanel.BringToFront()
        Else
            ' Timer3 adds one to timed on each tick, and Timer2 stops both timers once timed
            ' reaches 3.
            timed = 0
            Timer2.Enabled = True
            Timer3.Enabled = True
        End If
        BGButton.Visible = False
    End Sub

    ''' <summary>Disarms the page once Timer3 has counted three seconds.</summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Using >= rather than = still disarms if a tick was seen late.
        If timed >= 3 Then
            Timer2.Enabled = False
            Timer3.Enabled = False
        End If
    End Sub

    ''' <summary>Any change in the panel offers Save.</summary>
    Private Sub BackSetting_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProgCombo.SelectedIndexChanged, ContCombo.SelectedIndexChanged, FavComboBox.SelectedIndexChanged, EmailCombo.SelectedIndexChanged, HourRadioButton1.CheckedChanged, HourRadioButton2.CheckedChanged, AMRadioButton1.CheckedChanged, AMRadioButton2.CheckedChanged, DateRadioButton1.CheckedChanged, DateRadioButton2.CheckedChanged, DSTCheckBox.CheckedChanged
        BGButton.Visible = True
    End Sub

    Private Sub BackPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BackPreview.Click
        whatami = 5
        Fill_Tree(Environment.GetFolderPath(Environment.SpecialFolder.Personal))
    End Sub

    Private Sub BackClearButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BackClearButton.Click
        ' Only the panel changes here; the empty path reaches the XML only when Save is pressed.
        BGText.Text = ""
        BackPreview.Image = Nothing
        BackClearButton.Visible = False
        BGButton.Visible = True
    End Sub

    Private Sub BackCancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BackCancelButton.Click
        ' Cancel writes nothing, and any armed timers keep running until Timer2 stops them.
        BackGroundPanel.Visible = False
    End Sub

    ''' <summary>
    ''' Saves the page's background and, for the pages, its count, for Home the clock, AM/PM, date,
    ''' DST and e-mail choices (of each pair of check boxes the first checked wins); then redraws.
    ''' </summary>
    Private Sub BGButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BGButton.Click
        ' The background path is written for every page; the branches below add page-specific
        ' data.
        xmldoc.DocumentElement.Item("Backgrounds").Item("Back" & WhichBack.ToString).SetAttribute("ref", BGText.Text)
        If WhichBack = 1 Then
            Dim Clock As XmlElement = xmlconfig.DocumentElement.Item("Clock")
            Clock.Item("HourPref").SetAttribute("ref", If(HourRadioButton1.Checked, "1", "0"))
            Clock.Item("AMPref").SetAttribute("ref", If(AMRadioButton1.Checked, "1", "0"))
            Clock.Item("DST").SetAttribute("ref", If(DSTCheckBox.Checked, "1", "0"))
            ' Date type is "1", "2", or "0" when neither button is checked.
            xmlconfig.DocumentElement.Item("Date").SetAttribute("type", If(DateRadioButton1.Checked, "1", If(DateRadioButton2.Checked, "2", "0")))
            EmailAccount = EmailCombo.Text
            xmlconfig.DocumentElement.Item("Email").SetAttribute("ref", EmailAccount)
            xmlconfig.Save(MyDirectory + "\Config.xml")
        ElseIf WhichBack = 2 Then
            ' Set_Count returns the requested count, so with "27" progmax becomes 18, the start of
            ' the last page. Combo text is converted to Integer implicitly, and non-numeric text
            ' throws.
            progmax = Set_Count("Programs", "Program", "ProgramPages", 9, ProgCombo.Text, "#@MusicFlo#/Icons/blank.png") - 9
            ' A page start past the new last page goes back to the first page; for example,
            ' ProgNumber 27 with progmax 18 becomes 0.
            If ProgNumber > progmax Then ProgNumber = 0
        ElseIf WhichBack = 3 Then
            contactmax = Set_Count("Contacts", "Contact", "ContactPages", 9, ContCombo.Text, "#@MusicFlo#/Icons/contact.png") - 9
            If ContactNumber > contactmax Then ContactNumber = 0
        ElseIf WhichBack = 4 Then
            favmax = Set_Count("Favorites", "Favorite", "FavePages", 4, FavComboBox.Text, "#@MusicFlo#/Icons/fav.png") - 4
            If FavInt > favmax Then FavInt = 0
        End If
        xmldoc.Save(MyDirectory + "\MusicFlo.xml")
        BackGroundPanel.Visible = False
        ' The page is disarmed so that the next background tap does not reopen the panel.
        Timer2.Enabled = False
        Timer3.Enabled = False
        timed = 0
        ' Timer1's handler is run at once, and Load_Panel then redraws the current panel with the
        ' saved settings.
        Timer1_Tick(sender, e)
        Load_Panel()
    End Sub

    ''' <summary>
    ''' Makes the list hold count entries, adding blank ones or dropping the last, and one page per
    ''' perpage entries (new pages take the first page's title). Returns the count.
    ''' </summary>
    Private Function Set_Count(ByVal listname As String, ByVal itemname As String, ByVal pagesname As String, ByVal perpage As Integer, ByVal count As Integer, ByVal blankimg As String) As Integer
        Dim List As XmlElement = xmldoc.DocumentElement.Item(listname)
        Dim Pages As XmlElement = xmldoc.DocumentElement.Item(pagesname)
        ' Entries are dropped from the end, together with their data.
        Do While List.ChildNodes.Count > count
            List.RemoveChild(List.LastChild)
        Loop
        Do While List.ChildNodes.Count < count
            ' The new name takes the current child count, so the 28th entry becomes, for example,
            ' "Program27".
            Dim Entry As XmlElement = xmldoc.CreateElement(itemname & List.ChildNodes.Count.ToString)
            ' New entries copy the first entry's attribute names with empty values, so the list
            ' must already hold at least one entry.
            For Each Attribute As XmlAttribute In List.FirstChild.Attributes
                Entry.SetAttribute(Attribute.Name, "")
            Next
            Entry.SetAttribute("img", blankimg)
            ' syscreated is set only when the first entry has that attribute.
            If Entry.HasAttribute("syscreated") Then Entry.SetAttribute("syscreated", "0")
            List.AppendChild(Entry)
        Loop
        ' Pages = count \ perpage by integer division: 27 \ 9 is 3, and 22 \ 4 is 5 with the
        ' remainder dropped.
        Do While Pages.ChildNodes.Count > count \ perpage
            Pages.RemoveChild(Pages.LastChild)
        Loop
        Do While Pages.ChildNodes.Count < count \ perpage
            Dim Page As XmlElement = xmldoc.CreateElement("Page" & Pages.ChildNodes.Count.ToString)
            ' The first page must be an element, because its title is copied to each new page.
            Page.SetAttribute("title", CType(Pages.FirstChild, XmlElement).GetAttribute("title"))
            Pages.AppendChild(Page)
        Loop
        ' After the loops the list length equals count, so returning the argument matches the XML.
        Return count
    End Function
#End Region

End Class
