' Stand-in for the phone's Microsoft.WindowsCE.Forms assembly: only the types MusicFlo names.
Namespace Microsoft.WindowsCE.Forms

    ''' <summary>A font description; MusicFlo only declares fields of this type.</summary>
    Public Class LogFont
    End Class

End Namespace
