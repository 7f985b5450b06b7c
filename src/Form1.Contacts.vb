Imports System.Xml
Imports Microsoft.WindowsMobile.PocketOutlook
Imports Microsoft.WindowsMobile.Telephony

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Contacts"
    ''' <summary>Tap-and-hold on a contact tile: the contact panel for that tile's entry.</summary>
    Private Sub ContextMenu5_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu5.Popup
        ' The entry number is ContactNumber plus what Tile_Place returns. Every later handler in
        ' this region reads WhichContact, so it must be set before Open_Contact runs.
        WhichContact = ContactNumber + Tile_Place()
        Open_Contact()
    End Sub

    ''' <summary>Shows the contact panel for entry WhichContact, its picture in ContactPreview.</summary>
    Private Sub Open_Contact()
        ' The element name is "Contact" plus the number, so WhichContact 3 reads
        ' Contacts/Contact3. If that element or Contacts is absent, Item returns Nothing and the
        ' GetAttribute call throws.
        Dim Entry As XmlElement = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & WhichContact.ToString)
        ' The stored path keeps the #@MusicFlo# token, which is swapped for MyDirectory only when
        ' the picture is loaded.
        ContactPreview.Image = New Bitmap(Entry.GetAttribute("img").Replace("#@MusicFlo#", MyDirectory))
        ' Clear is offered only when the entry already holds a number.
        ContClear.Visible = (Entry.GetAttribute("number") <> "")
        ' The picker controls stay hidden until a contact is chosen in ListBox1, and ListBox2 is
        ' emptied so numbers from an earlier pick do not show.
        ListBox1.Visible = False
        ListBox2.Items.Clear()
        ContactLabel.Visible = False
        ComboBox1.Visible = False
        ContDispLabel.Visible = False
        Label4.Visible = False
        ContactSetButton.Visible = False
        ContSetPanel.Visible = True
        ContSetPanel.BringToFront()
    End Sub

    ''' <summary>Loads Outlook's contacts once.</summary>
    Private Sub Load_Outlook()
        ' Setting the flag to 1 lets later calls reuse the same session and item list, so every
        ' caller can call this first without cost.
        If ContactsLoaded = 0 Then
            newoutlook = New OutlookSession
            contactlist = newoutlook.Contacts.Items
            ContactsLoaded = 1
        End If
    End Sub

    ''' <summary>The contact's phone numbers that are set: mobile, home, work.</summary>
    Private Function Contact_Numbers(ByVal Person As Contact) As String()
        Dim Numbers As New ArrayList
        ' The order is mobile, home, work. Empty numbers are skipped, so a contact with only a
        ' work number gives a one-item array.
        For Each Number As String In New String() {Person.MobileTelephoneNumber, Person.HomeTelephoneNumber, Person.BusinessTelephoneNumber}
            If Number <> "" Then Numbers.Add(Number)
        Next
        ' Passing the String type makes ToArray return a String() rather than an Object().
        Return Numbers.ToArray(GetType(String))
    End Function

    ''' <summary>The Outlook contact of entry WhichContact: the one with the entry's number.</summary>
    Private Function Outlook_Contact() As Contact
        Load_Outlook()
        Dim Number As String = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & WhichContact.ToString).GetAttribute("number")
        For Each Person As Contact In contactlist
            ' Matching needs an exact string match with one of the three numbers, and the first
            ' contact found wins. Contact_Numbers drops empty numbers, so an entry with no number
            ' always returns Nothing.
            If Array.IndexOf(Contact_Numbers(Person), Number) >= 0 Then Return Person
        Next
        Return Nothing
    End Function

    Private Sub ContactPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContactPreview.Click
        Load_Outlook()
        ListBox1.Items.Clear()
        ' ListBox1 rows are added in contactlist order, and the handlers below rely on this to
        ' turn ListBox1.SelectedIndex back into a contact.
        For Each Person As Contact In contactlist
            ListBox1.Items.Add(Person.FirstName + " " + Person.LastName)
        Next
        ListBox1.Visible = True
        ListBox1.BringToFront()
    End Sub

    ''' <summary>A contact picked: its picture, display name and numbers.</summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' Clearing the list on a later open sets the index to -1, and this guard stops contactlist
        ' being indexed with it.
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        Dim Person As Contact = contactlist(ListBox1.SelectedIndex)
        ListBox1.Visible = False
        If Person.Picture Is Nothing Then
            ContactPreview.Image = New Bitmap(MyDirectory + "/Icons/contact.png")
        Else
            ContactPreview.Image = Person.Picture
        End If
        ' If no name style has been chosen yet, index 1 (first name) is used.
        If ComboBox1.SelectedIndex < 0 Then ComboBox1.SelectedIndex = 1
        ' The handler is called directly because no change event fires when ComboBox1 already had
        ' an index.
        ComboBox1_SelectedIndexChanged(sender, e)
        ListBox2.Items.Clear()
        ListBox2.Items.AddRange(Contact_Numbers(Person))
        ContactLabel.Visible = True
        ComboBox1.Visible = True
        ContDispLabel.Visible = True
        Label4.Visible = True
        ' The Set button stays hidden until a number is picked in ListBox2.
        ContactSetButton.Visible = False
    End Sub

    ''' <summary>The display name as ComboBox1 chooses: nickname, first name, first + last initial, business.</summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        Dim Person As Contact = contactlist(ListBox1.SelectedIndex)
        ' The array order must match the ComboBox1 items. Strings.Left takes the first letter of
        ' the last name, so a last name starting with K gives the first name, a space, then "K.".
        ' An empty last name leaves only " ." after the first name.
        Dim Names() As String = {Person.Nickname, Person.FirstName, Person.FirstName + " " + Strings.Left(Person.LastName, 1) + ".", Person.CompanyName}
        ContactLabel.Text = Names(ComboBox1.SelectedIndex)
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        ' This is the only place the Set button is shown, so ContactSetButton_Click can rely on
        ' ListBox2 having a selection.
        ContactSetButton.Visible = (ListBox2.SelectedIndex >= 0)
    End Sub

    ''' <summary>Writes the picked contact to the entry (its picture saved in Icons) and reloads the page.</summary>
    Private Sub ContactSetButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContactSetButton.Click
        Dim Entry As XmlElement = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & WhichContact.ToString)
        Dim Person As Contact = contactlist(ListBox1.SelectedIndex)
        Entry.SetAttribute("name", ContactLabel.Text)
        Entry.SetAttribute("number", ListBox2.SelectedItem)
        If Person.Picture Is Nothing Then
            Entry.SetAttribute("img", "#@MusicFlo#/Icons/contact.png")
        Else
            ' The picture file is named after the entry, so entry 4 writes Icons/Contact4.png and
            ' overwrites that entry's earlier picture.
            Person.Picture.Save(MyDirectory + "/Icons/Contact" + WhichContact.ToString + ".png", System.Drawing.Imaging.ImageFormat.Png)
            Entry.SetAttribute("img", "#@MusicFlo#/Icons/Contact" + WhichContact.ToString + ".png")
        End If
        ' The whole document is saved first, so Load_Conts redraws the tiles from the updated
        ' data.
        xmldoc.Save(MyDirectory + "\MusicFlo.xml")
        ContSetPanel.Visible = False
        Load_Conts()
    End Sub

    Private Sub ContactCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContactCancel.Click
        ContSetPanel.Visible = False
    End Sub

    Private Sub ContClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContClear.Click
        Dim Entry As XmlElement = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & WhichContact.ToString)
        Entry.SetAttribute("name", "")
        Entry.SetAttribute("number", "")
        ' A cleared entry falls back to the default icon path, still written with the token.
        Entry.SetAttribute("img", "#@MusicFlo#/Icons/contact.png")
        xmldoc.Save(MyDirectory + "\MusicFlo.xml")
        ContSetPanel.Visible = False
        Load_Conts()
    End Sub

    ''' <summary>"Call Other #": the contact's numbers, to call one of them.</summary>
    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        ContSetPanel.Visible = False
        OtherNumberList.Items.Clear()
        Dim Person As Contact = Outlook_Contact()
        ' If no Outlook contact has the entry's number, the list is shown empty.
        If Person IsNot Nothing Then OtherNumberList.Items.AddRange(Contact_Numbers(Person))
        For Each Shown As Control In New Control() {OtherNumberList, OCallButton, OCancelButton}
            Shown.Visible = True
            Shown.BringToFront()
        Next
    End Sub

    Private Sub OCallButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OCallButton.Click
        ' The list is hidden whether or not a number was selected, because the cancel handler is
        ' reused.
        If OtherNumberList.SelectedIndex >= 0 Then Phone.Talk(OtherNumberList.SelectedItem)
        OCancelButton_Click(sender, e)
    End Sub

    Private Sub OCancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OCancelButton.Click
        OtherNumberList.Visible = False
        OCallButton.Visible = False
        OCancelButton.Visible = False
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ContSetPanel.Visible = False
        ' SMS uses the number stored in the entry, with no Outlook lookup.
        MessagingApplication.DisplayComposeForm("SMS", xmldoc.DocumentElement.Item("Contacts").Item("Contact" & WhichContact.ToString).GetAttribute("number"))
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        ContSetPanel.Visible = False
        Dim Person As Contact = Outlook_Contact()
        ' Only Email1Address is used, and nothing opens when no contact matches.
        If Person IsNot Nothing Then MessagingApplication.DisplayComposeForm(EmailAccount, Person.Email1Address)
    End Sub
#End Region

End Class
