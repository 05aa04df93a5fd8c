' Holds one customer message and its reply, mapped to an XML document rooted at CustomerMsg.
' Numeric, date and flag elements are kept as raw text in the String-backed properties, which are
' the only ones the XML serializer reads and writes, since it skips read-only properties. Typed
' read-only properties parse that text on each access, so a missing or malformed value never
' throws but falls back to null, the minimum date or False.
Imports System.Xml.Serialization
Imports System.Globalization

<Serializable>
<XmlRoot("CustomerMsg")>
Public Class MyClinicCustomerMsg

    <XmlElement("CustomerID")>
    Public Property CustomerId As Integer

    <XmlElement("AnimalID")>
    Public Property AnimalIdString As String

    ''' <summary>
    ''' Integer.TryParse fails on Nothing, empty or non-numeric text such as "12a", so AnimalId is
    ''' null then; text of "42" yields 42.
    ''' </summary>
    Public ReadOnly Property AnimalId As Integer?
        Get
            Dim tH As Integer = Nothing
            If Integer.TryParse(AnimalIdString, tH) Then
                Return tH
            Else
                Return Nothing
            End If
        End Get
    End Property

    <XmlElement("DateTimeSent")>
    Public Property DateTimeSentString As String

    ''' <summary>
    ''' Unlike DateTimeReplied, this returns a non-nullable Date, so a failed parse yields
    ''' Date.MinValue rather than null. The text must match the pattern exactly, with a four-digit
    ''' year, a 24-hour clock and seconds, so a value with a T separator or without seconds fails.
    ''' </summary>
    Public ReadOnly Property DateTimeSent As Date
        Get
            Dim tH As Date = Nothing
            If Date.TryParseExact(DateTimeSentString, "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, tH) Then
                Return tH
            Else
                Return Nothing
            End If
        End Get
    End Property

    <XmlElement("Subject")>
    Public Property Subject As String

    <XmlElement("CustomerMsg")>
    Public Property CustomerMsg As String

    <XmlElement("DateTimeReplied")>
    Public Property DateTimeRepliedString As String

    Public ReadOnly Property DateTimeReplied As Date?
        Get
            Dim tH As Date = Nothing
            If Date.TryParseExact(DateTimeRepliedString, "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, tH) Then
                Return tH
            Else
                Return Nothing
            End If
        End Get
    End Property
    <XmlElement("ReplyMsg")>
    Public Property Reply As String
    <XmlElement("ReplyHasBeenRead")>
    Public Property ReplyHasBeenReadString As String
    ''' <summary>
    ''' Boolean.TryParse accepts only True or False text, ignoring case and surrounding whitespace,
    ''' so an element holding 1 or yes reads as False, the same as an absent element.
    ''' </summary>
    Public ReadOnly Property ReplyHasBeenRead As Boolean
        Get
            Dim tH As Boolean = Nothing
            If Boolean.TryParse(ReplyHasBeenReadString, tH) Then
                Return tH
            Else
                Return False
            End If
        End Get
    End Property

    <XmlElement("Direction")>
    Public Property Direction As String

    <XmlElement("IsLocked")>
    Public Property IsLockedString As String
    Public ReadOnly Property IsLocked As Boolean
        Get
            Dim tH As Boolean = Nothing
            If Boolean.TryParse(IsLockedString, tH) Then
                Return tH
            Else
                Return False
            End If
        End Get
    End Property

    <XmlElement("DepartmentID")>
    Public Property DepartmentIDString As String
    Public ReadOnly Property DepartmentID As Integer?
        Get
            Dim tH As Integer = Nothing
            If Integer.TryParse(DepartmentIDString, tH) Then
                Return tH
            Else
                Return Nothing
            End If
        End Get
    End Property

    <XmlElement("AddedToJournalWithID")>
    Public Property AddedToJournalWithIDString As String
    Public ReadOnly Property AddedToJournalWithID As Integer?
        Get
            Dim tH As Integer = Nothing
            If Integer.TryParse(AddedToJournalWithIDString, tH) Then
                Return tH
            Else
                Return Nothing
            End If
        End Get
    End Property

    <XmlElement("LoginValue")>
    Public Property LoginValue As String

End Class
