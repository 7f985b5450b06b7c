' Stand-in for the phone's Microsoft.WindowsMobile.Telephony assembly: Talk prints the number it
' dials and keeps it.
Namespace Microsoft.WindowsMobile.Telephony

    Public Class Phone
        ''' <summary>The numbers dialled, oldest first.</summary>
        Public Shared ReadOnly Property Dialled As New List(Of String)

        Public Shared Sub Talk(ByVal number As String)
            Dialled.Add(number)
            Console.WriteLine("Calling " + number)
        End Sub
    End Class

End Namespace
