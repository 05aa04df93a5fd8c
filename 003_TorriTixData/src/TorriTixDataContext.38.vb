' Extends a LINQ to SQL data context with parameterless delegate signatures and an ordering enum,
' and defines plain data holders for customer consents, consent search rows and appointment-linked
' rates. Consent content is stored as set and has markup tags stripped whenever it is read. A rate
' decides whether it is active from its recurrence window when it is recurring, otherwise from its
' start and end dates, and counts as a one-time charge whenever a one-time price is present.
Imports System.Data.Linq
Imports System.Text.RegularExpressions

Partial Public Class TorriTixDataContext
    Inherits DataContext


    Public Delegate Sub ContextSubmittedEventHandler()
    Public Delegate Sub SubmitRollbackEventHandler()
    Public Delegate Sub SubmitChangesLeaveEventHandler()


    Public Enum PriceJournalOrderBy
        PriceCode = 1
        PriceText = 2
    End Enum

End Class

Public Class CustomerConsent
    Public Property Id As Integer?
    Public Property CustomerId As Integer?
    Public Property ConsentId As Integer
    Public Property Title As String
    Public Property AcceptancePrompt As String
    Public Property Response As Integer?
    Public Property DateSigned As Date?
    Public Property DateModified As Date?
    Public Property User As String
    Public Property Type As String
    Public Property Active As Boolean

    ''' <summary>
    ''' Holds the content exactly as assigned, markup included; only the getter strips tags.
    ''' </summary>
    Private mContent As String

    Public Property Content As String
        Get
            Try
                ' Matches one tag from "<" to ">", letting quoted attribute values contain ">", so
                ' "<b title='a>b'>Hi</b>" becomes "Hi".
                Dim myPattern As String = "<(?:[^>=]|='[^']*'|=""[^""]*""|=[^'""][^\s>]*)*>"

                Return Regex.Replace(mContent, myPattern, "", RegexOptions.IgnoreCase _
                        Or RegexOptions.Multiline Or RegexOptions.Singleline _
                            Or RegexOptions.IgnorePatternWhitespace)
            Catch
            End Try
            ' Reached only when Regex.Replace throws, for example on Nothing, which then comes
            ' back unchanged.
            Return mContent
        End Get
        Set(ByVal value As String)
            mContent = value
        End Set
    End Property

End Class

Public Class CustomerConsentSearchView
    Public Property CustomerId As Integer
    Public Property CustomerName As String
    Public Property CustomerEmail As String

    Public Property ConsentId As Integer
    Public Property ConsentTitle As String
    Public Property Response As Integer?
    Public Property ResponseTitle As String

    Public Property DateModified As Date?

End Class


Public Class EOCRate

    Public Property AppointmentId As Integer
    Public Property Type As Integer
    Public Property Name As String
    Public Property PricePercentage As Decimal?
    Public Property OneTimeChargePrice As Integer?
    Public Property OneTimeChargePriceName As String
    Public Property Start As Date?
    Public Property [End] As Date?
    Public Property RecurrenceInfo As String
    Public Property RecurrenceStart As Date?
    Public Property RecurrenceEnd As Date?

    Public Property FunctionIds As List(Of Integer)

    Public Overrides Function ToString() As String
        Return Name
    End Function

    Public ReadOnly Property IsActive As Boolean
        Get
            If IsRecurringAppointment Then
                ' RecurrenceEnd is known to hold a value here, and the full timestamp is compared,
                ' so a recurring rate stays active until that exact moment, whatever
                ' RecurrenceStart is.
                If RecurrenceEnd < DateTime.Now Then
                    Return False
                End If
                Return True
            End If

            ' Start and End must both hold values here. 'And' evaluates both sides, so a
            ' missing End throws even when Start is today. The result is true only when today
            ' falls on or between the start date and the end date.
            If Start.Value.Date <= DateTime.Now.Date And [End].Value.Date >= DateTime.Now.Date Then
                Return True
            End If
            Return False
        End Get
    End Property

    Public ReadOnly Property IsRecurringAppointment As Boolean
        Get
            ' Type 3 or 4 is never recurring, even with both recurrence dates set, so IsActive
            ' checks Start and End for it.
            Return RecurrenceStart.HasValue AndAlso RecurrenceEnd.HasValue AndAlso Type <> 3 AndAlso Type <> 4
        End Get
    End Property

    Public ReadOnly Property IsOneTimeCharge As Boolean
        Get
            ' A price of zero still counts as a one-time charge.
            Return OneTimeChargePrice.HasValue
        End Get
    End Property

End Class
