''' <summary>
''' Records one contact event with a customer: when it happened, its text and subject, and how
''' contact was made. Optional links point to an animal, journal, reminder, task, time reservation
''' or message.
''' </summary>
Public Class CustomerContactLog

    Public Property ID As Integer

    Public Property AnimalID As Integer?

    ''' <summary>
    ''' Unlike the nullable link IDs, CustomerID, ContactTypeID and ResponsibleUserID always hold a
    ''' value, zero if never set.
    ''' </summary>
    Public Property CustomerID As Integer

    Public Property JournalID As Integer?

    Public Property UserID As Integer?

    Public Property RDate As DateTime

    Public Property Text As String

    Public Property ContactTypeID As Integer

    Public Property ContactValue As String

    Public Property Subject As String

    Public Property ResponsibleUserID As Integer

    Public Property MessageGuid As Guid?

    Public Property TimeReservationID As Integer?

    Public Property ReminderID As Integer?

    Public Property SmsMessageTypeEnumID As Integer?

    Public Property TaskID As Integer?

End Class
