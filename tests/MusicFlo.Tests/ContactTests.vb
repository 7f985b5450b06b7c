Imports System.IO
Imports Microsoft.WindowsMobile.PocketOutlook
Imports Microsoft.WindowsMobile.Telephony

Public Class ContactTests
    ''' <summary>
    ''' Entries are numbered from 0, so tile Program1 is Contact0 and Program4 is Contact3.
    ''' </summary>
    Private Shared Function Entry(ByVal n As Integer) As XmlElement
        Return Doc("MusicFlo.xml").DocumentElement("Contacts")("Contact" & n)
    End Function

    <Fact>
    Public Sub SetTileCallsItsNumberAndEmptyTileOpensThePanel()
        Using form As MusicFlo.Form1 = Start()
            GoToPanel(form, 3)
            ' A tile with a number dials it through Phone.Talk, which records it in Phone.Dialled;
            ' an empty tile opens the set panel instead, with WhichContact 4 for Program5.
            Tap(form.Program1)
            Assert.Equal("555-0101", Phone.Dialled.Last())
            Assert.False(form.ContSetPanel.Visible)
            Tap(form.Program5)
            Assert.True(form.ContSetPanel.Visible)
            Assert.Equal(4, GetField(form, "WhichContact"))
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingAContactAndNumberThenSetWritesTheEntry()
        Try
            Using form As MusicFlo.Form1 = Start()
                GoToPanel(form, 3)
                Hold(form.Program4, form.ContextMenu5)
                Assert.True(form.ContSetPanel.Visible)
                ' ContClear is hidden for an empty entry and shown for a set one, as
                ' ClearEmptiesTheEntry checks.
                Assert.False(form.ContClear.Visible)
                Tap(form.ContactPreview)
                Assert.True(form.ListBox1.Visible)
                ' The five names are Outlook.xml's contacts; choosing one closes the list.
                Assert.Equal(5, form.ListBox1.Items.Count)
                form.ListBox1.SelectedIndex = 0
                Assert.False(form.ListBox1.Visible)
                Assert.Equal("Alice", form.ContactLabel.Text)
                ' ComboBox1 chooses the form of the name; index 2 gives Alice A. for this contact,
                ' and Set stays hidden until a number is chosen in ListBox2.
                form.ComboBox1.SelectedIndex = 2
                Assert.Equal("Alice A.", form.ContactLabel.Text)
                Assert.Equal({"555-0101", "555-0111", "555-0121"}, form.ListBox2.Items.Cast(Of String)().ToArray())
                Assert.False(form.ContactSetButton.Visible)
                form.ListBox2.SelectedIndex = 1
                Tap(form.ContactSetButton)
                Assert.False(form.ContSetPanel.Visible)
                Assert.Equal("Alice A.", Entry(3).GetAttribute("name"))
                Assert.Equal("555-0111", Entry(3).GetAttribute("number"))
                Assert.Equal("#@MusicFlo#/Icons/Contact3.png", Entry(3).GetAttribute("img"))
                Assert.Equal("555-0111", form.Program4.Tag)
                ' The tile's icon is drawn from the contact's picture, whose colour appears at
                ' (30,30); Finally deletes the icon written to Icons.
                Assert.Equal(Color.FromArgb(230, 60, 60).ToArgb(), CType(form.Program4.Image, Bitmap).GetPixel(30, 30).ToArgb())
            End Using
        Finally
            File.Delete(Path.Combine(Folder, "Icons", "Contact3.png"))
        End Try
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheEntry()
        Using form As MusicFlo.Form1 = Start()
            GoToPanel(form, 3)
            Hold(form.Program1, form.ContextMenu5)
            Assert.True(form.ContClear.Visible)
            Tap(form.ContClear)
            Assert.Equal("", Entry(0).GetAttribute("number"))
            Assert.Equal("", form.Program1.Tag)
        End Using
    End Sub

    <Fact>
    Public Sub MenuCallsAnotherNumberAndComposesMessages()
        Using form As MusicFlo.Form1 = Start()
            GoToPanel(form, 3)
            Hold(form.Program1, form.ContextMenu5)
            ' MenuItem3 swaps the set panel for a list of the contact's numbers; OCallButton dials
            ' the chosen one and hides the list.
            form.MenuItem3.PerformClick()
            Assert.False(form.ContSetPanel.Visible)
            Assert.True(form.OtherNumberList.Visible)
            Assert.Equal({"555-0101", "555-0111", "555-0121"}, form.OtherNumberList.Items.Cast(Of String)().ToArray())
            form.OtherNumberList.SelectedIndex = 2
            Tap(form.OCallButton)
            Assert.Equal("555-0121", Phone.Dialled.Last())
            Assert.False(form.OtherNumberList.Visible)

            Hold(form.Program1, form.ContextMenu5)
            form.MenuItem5.PerformClick()
            ' Messages go through MessagingApplication.DisplayComposeForm: MenuItem5 uses the SMS
            ' account with the tile's number, and MenuItem6 uses the Mail account with the
            ' contact's e-mail address.
            Assert.Equal("SMS: 555-0101", MessagingApplication.Composed.Last())
            Hold(form.Program1, form.ContextMenu5)
            form.MenuItem6.PerformClick()
            Assert.Equal("Mail: alice@example.com", MessagingApplication.Composed.Last())
        End Using
    End Sub
End Class
