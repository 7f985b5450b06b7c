' Stand-in for the phone's Microsoft.WindowsMobile.PocketOutlook assembly: Pocket Outlook's
' contacts and e-mail accounts, read from Outlook.xml beside the program, and the messaging
' compose form, which prints what it was asked and keeps it.
Imports System.Drawing
Imports System.IO
Imports System.Xml

Namespace Microsoft.WindowsMobile.PocketOutlook

    Public Class OutlookSession
        Private ReadOnly contactFolder As New ContactFolder
        Private ReadOnly accounts As New List(Of EmailAccount)

        ''' <summary>
        ''' Unlike the platform's session, which opens the phone's Pocket Outlook store, this one
        ''' reads accounts and contacts once from Outlook.xml beside the assembly; if that file is
        ''' missing, Load throws.
        ''' </summary>
        Public Sub New()
            Dim store As New XmlDocument
            Dim folder As String = Path.GetDirectoryName(GetType(OutlookSession).Assembly.Location)
            store.Load(Path.Combine(folder, "Outlook.xml"))
            For Each account As XmlElement In store.DocumentElement.SelectNodes("Account")
                accounts.Add(New EmailAccount With {.Name = account.GetAttribute("name")})
            Next
            For Each entry As XmlElement In store.DocumentElement.SelectNodes("Contact")
                Dim person As New Contact With {
                    .FirstName = entry.GetAttribute("first"), .LastName = entry.GetAttribute("last"),
                    .Nickname = entry.GetAttribute("nick"), .CompanyName = entry.GetAttribute("company"),
                    .MobileTelephoneNumber = entry.GetAttribute("mobile"), .HomeTelephoneNumber = entry.GetAttribute("home"),
                    .BusinessTelephoneNumber = entry.GetAttribute("work"), .Email1Address = entry.GetAttribute("email")}
                If entry.GetAttribute("picture") <> "" Then person.Picture = New Bitmap(New MemoryStream(File.ReadAllBytes(Path.Combine(folder, entry.GetAttribute("picture")))))
                contactFolder.Items.Add(person)
            Next
        End Sub

        Public ReadOnly Property Contacts As ContactFolder
            Get
                Return contactFolder
            End Get
        End Property

        Public ReadOnly Property EmailAccounts As List(Of EmailAccount)
            Get
                Return accounts
            End Get
        End Property
    End Class

    Public Class ContactFolder
        Public ReadOnly Property Items As New ContactCollection
    End Class

    Public Class ContactCollection
        Inherits System.Collections.ObjectModel.Collection(Of Contact)
    End Class

    Public Class Contact
        Public Property FirstName As String
        Public Property LastName As String
        Public Property Nickname As String
        Public Property CompanyName As String
        Public Property MobileTelephoneNumber As String
        Public Property HomeTelephoneNumber As String
        Public Property BusinessTelephoneNumber As String
        Public Property Email1Address As String
        ''' <summary>The contact's picture, or Nothing.</summary>
        Public Property Picture As Bitmap
    End Class

    Public Class EmailAccount
        Public Property Name As String
    End Class

    Public Class MessagingApplication
        ''' <summary>What the compose form was opened for, as "account: recipients", oldest first.</summary>
        Public Shared ReadOnly Property Composed As New List(Of String)

        ''' <summary>
        ''' No compose form opens here, unlike the platform call; the request is only added to
        ''' Composed and printed.
        ''' </summary>
        Public Shared Sub DisplayComposeForm(ByVal accountName As String, ByVal recipients As String)
            Composed.Add(accountName + ": " + recipients)
            Console.WriteLine("Compose " + accountName + " message to " + recipients)
        End Sub
    End Class

End Namespace
