' Stand-in for the phone's Microsoft.WindowsMobile.PocketOutlook assembly (Pocket Outlook's contacts
' and e-mail accounts, and the messaging compose form).
Namespace Microsoft.WindowsMobile.PocketOutlook

    Public Class OutlookSession
    End Class

    Public Class ContactCollection
    End Class

End Namespace
