' Stand-in for the phone's Microsoft.WindowsCE.Forms assembly: only the types MusicFlo names. The
' input panel is the phone's on-screen keyboard; here it only keeps whether it is shown.
Namespace Microsoft.WindowsCE.Forms

    ''' <summary>A font description; MusicFlo only declares fields of this type.</summary>
    Public Class LogFont
    End Class

    Public Class InputPanel
        Public Property Enabled As Boolean
    End Class

End Namespace
