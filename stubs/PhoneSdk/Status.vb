' Stand-in for the phone's Microsoft.WindowsMobile.Status assembly: the system state values MusicFlo
' reads, as plain shared properties that a test or a try may set.
Namespace Microsoft.WindowsMobile.Status

    Public Class SystemState
        Private Shared fixedTime As Date?

        ''' <summary>The phone's clock: this machine's local time unless a time was set (Nothing gives it back).</summary>
        Public Shared Property Time As Date
            Get
                Return If(fixedTime, Date.Now)
            End Get
            Set(ByVal value As Date)
                fixedTime = If(value = Nothing, New Date?, value)
            End Set
        End Property

        Public Shared Property PhoneOperatorName As String = ""
        Public Shared Property PowerBatteryLifePercent As Integer = 100
        Public Shared Property PhoneMissedCalls As Integer
        Public Shared Property MessagingTotalEmailUnread As Integer
        Public Shared Property MessagingSmsUnread As Integer
        Public Shared Property MessagingVoiceMailTotalUnread As Integer
        Public Shared Property CalendarNextAppointmentSubject As String = ""
        Public Shared Property CalendarNextAppointmentStart As Date
    End Class

End Namespace
