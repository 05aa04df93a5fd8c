' Stands in for DevExpress.XtraScheduler's non-visual storage: appointments mapped from data rows, with recurring series expanded over a time interval.
' Recurrence is read from this stand-in's own XML in the mapped RecurrenceInfo member:
'   pattern (Type 1):      <RecurrenceInfo Id="p1" Type="Daily|Weekly|Monthly|Yearly" Periodicity="1" WeekDays="Monday,Friday" DayNumber="15" Month="3"
'                                          Range="NoEndDate|OccurrenceCount|EndByDate" OccurrenceCount="10" End="2024-12-31T00:00:00"/>
'   exception (Type 3 changed, Type 4 deleted): <RecurrenceInfo Id="p1" Index="4"/>   (Index counts occurrences from 0)
' Appointment types: 0 normal, 1 pattern, 2 occurrence, 3 changed occurrence, 4 deleted occurrence.
Imports System.Globalization
Imports System.Xml.Linq

Namespace DevExpress.XtraScheduler

    Public Class SchedulerCompatibility
        ''' <summary>
        ''' Nothing in this stub reads this flag, whereas the library's serialization consults it.
        ''' </summary>
        Public Shared Property Base64XmlObjectSerialization As Boolean = True
    End Class

    Public Enum AppointmentType
        Normal
        Pattern
        Occurrence
        ChangedOccurrence
        DeletedOccurrence
    End Enum

    Public Class AppointmentCustomFieldMapping
        Public Sub New(name As String, member As String)
            Me.Name = name
            Me.Member = member
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Member As String
    End Class

    Public Class AppointmentCustomFieldMappingCollection
        Friend ReadOnly List As New List(Of AppointmentCustomFieldMapping)

        Public Sub Add(mapping As AppointmentCustomFieldMapping)
            List.Add(mapping)
        End Sub

        Public Sub Clear()
            List.Clear()
        End Sub
    End Class

    ''' <summary>The data members the appointment fields are read from.</summary>
    Public Class AppointmentMappingInfo
        Public Property Start As String = ""
        Public Property [End] As String = ""
        Public Property Subject As String = ""
        Public Property Type As String = ""
        Public Property RecurrenceInfo As String = ""
    End Class

    Public Class AppointmentStorage
        Public ReadOnly Property Mappings As New AppointmentMappingInfo()
        Public ReadOnly Property CustomFieldMappings As New AppointmentCustomFieldMappingCollection()
        Public Property DataSource As Object
        ''' <summary>
        ''' Stored but never read here; in the library it lets one appointment belong to several
        ''' resources.
        ''' </summary>
        Public Property ResourceSharing As Boolean
    End Class

    Public Class CustomFieldCollection
        Private ReadOnly mValues As New Dictionary(Of String, Object)(StringComparer.Ordinal)

        ''' <summary>The value of a custom field by its name, or Nothing.</summary>
        Default Public Property Item(name As String) As Object
            Get
                Dim v As Object = Nothing
                mValues.TryGetValue(name, v)
                Return v
            End Get
            Set(value As Object)
                mValues(name) = value
            End Set
        End Property

        Friend Sub CopyTo(other As CustomFieldCollection)
            For Each kv In mValues
                other.mValues(kv.Key) = kv.Value
            Next
        End Sub
    End Class

    Public Class Appointment
        Friend Sub New()
        End Sub

        Public Property Subject As String = ""
        Public ReadOnly Property CustomFields As New CustomFieldCollection()
        ''' <summary>
        ''' Start, End and Type are hidden from callers in this stub, while the library's
        ''' Appointment exposes them as public properties.
        ''' </summary>
        Friend Property Start As Date
        Friend Property [End] As Date
        Friend Property Type As AppointmentType
        Friend Property RecurrenceXml As String
    End Class

    Public Class AppointmentBaseCollection
        Inherits System.Collections.ObjectModel.Collection(Of Appointment)
    End Class

    Public Class SchedulerStorage
        Inherits Component

        Private mUpdate As Integer

        Public ReadOnly Property Appointments As New AppointmentStorage()

        ''' <summary>
        ''' Only the nesting depth is counted here and no change is held back, whereas the library
        ''' defers change notifications until the matching EndUpdate.
        ''' </summary>
        Public Sub BeginUpdate()
            mUpdate += 1
        End Sub

        Public Sub EndUpdate()
            If mUpdate > 0 Then mUpdate -= 1
        End Sub

        ''' <summary>The appointments and occurrences of recurring series that fall in the interval from start to end
        ''' (when start equals end, those that contain that instant).</summary>
        Public Function GetAppointments(start As Date, [end] As Date, useLazyLoading As Boolean) As AppointmentBaseCollection
            ' Every call rereads and maps all rows of the data source, and useLazyLoading has no
            ' effect, unlike the library's storage, which keeps its loaded appointments between
            ' calls.
            Dim all = ReadAppointments()
            Dim result As New AppointmentBaseCollection()
            Dim exceptions = all.Where(Function(a) a.Type = AppointmentType.ChangedOccurrence OrElse a.Type = AppointmentType.DeletedOccurrence).
                Select(Function(a) ParseInfo(a.RecurrenceXml)).Where(Function(x) x IsNot Nothing).
                Select(Function(x) CStr(x.Attribute("Id")) & "#" & CStr(x.Attribute("Index"))).ToList()
            For Each a In all
                Select Case a.Type
                    Case AppointmentType.Normal, AppointmentType.ChangedOccurrence, AppointmentType.Occurrence
                        If Intersects(a.Start, a.End, start, [end]) Then result.Add(a)
                    Case AppointmentType.Pattern
                        For Each o In Expand(a, start, [end], exceptions)
                            result.Add(o)
                        Next
                End Select
            Next
            Return result
        End Function

        Private Shared Function Intersects(aStart As Date, aEnd As Date, start As Date, [end] As Date) As Boolean
            If start = [end] Then Return aStart <= start AndAlso (aEnd > start OrElse aStart = aEnd)
            Return aStart < [end] AndAlso aEnd > start
        End Function

        Private Function ReadAppointments() As List(Of Appointment)
            Dim list As New List(Of Appointment)
            Dim rows = TryCast(Appointments.DataSource, IEnumerable)
            If rows Is Nothing Then Return list
            Dim m = Appointments.Mappings
            For Each row In rows
                If row Is Nothing Then Continue For
                Dim a As New Appointment()
                a.Start = ToDate(Read(row, m.Start))
                a.End = ToDate(Read(row, m.End))
                a.Subject = Convert.ToString(Read(row, m.Subject))
                Dim t = Read(row, m.Type)
                a.Type = If(t Is Nothing, AppointmentType.Normal, CType(Convert.ToInt32(t), AppointmentType))
                a.RecurrenceXml = Convert.ToString(Read(row, m.RecurrenceInfo))
                For Each cf In Appointments.CustomFieldMappings.List
                    a.CustomFields(cf.Name) = Read(row, cf.Member)
                Next
                list.Add(a)
            Next
            Return list
        End Function

        Private Shared Function Read(row As Object, member As String) As Object
            If String.IsNullOrEmpty(member) Then Return Nothing
            Dim p = row.GetType().GetProperty(member)
            If p Is Nothing Then Return Nothing
            Dim v = p.GetValue(row, Nothing)
            If TypeOf v Is DBNull Then Return Nothing
            Return v
        End Function

        Private Shared Function ToDate(v As Object) As Date
            If v Is Nothing Then Return Date.MinValue
            Return Convert.ToDateTime(v, CultureInfo.InvariantCulture)
        End Function

        Private Shared Function ParseInfo(xml As String) As XElement
            If String.IsNullOrWhiteSpace(xml) Then Return Nothing
            Try
                Return XElement.Parse(xml)
            Catch ex As System.Xml.XmlException
                Return Nothing
            End Try
        End Function

        ''' <summary>The occurrences of a pattern that fall in the interval, leaving out changed and deleted ones.</summary>
        Private Shared Iterator Function Expand(pattern As Appointment, start As Date, [end] As Date, exceptions As List(Of String)) As IEnumerable(Of Appointment)
            Dim info = ParseInfo(pattern.RecurrenceXml)
            If info Is Nothing Then
                If Intersects(pattern.Start, pattern.End, start, [end]) Then Yield pattern
                Return
            End If
            Dim id = CStr(info.Attribute("Id"))
            Dim kind = If(CStr(info.Attribute("Type")), "Daily")
            Dim every = Math.Max(1, If(CType(info.Attribute("Periodicity"), Integer?), 1))
            Dim range = If(CStr(info.Attribute("Range")), "NoEndDate")
            Dim count = If(CType(info.Attribute("OccurrenceCount"), Integer?), Integer.MaxValue)
            Dim rangeEnd = If(info.Attribute("End") Is Nothing, Date.MaxValue, Date.Parse(CStr(info.Attribute("End")), CultureInfo.InvariantCulture))
            Dim duration = pattern.End - pattern.Start
            Dim index = 0
            For Each occStart In Occurrences(pattern.Start, kind, every, info)
                If range = "OccurrenceCount" AndAlso index >= count Then Exit For
                If range = "EndByDate" AndAlso occStart > rangeEnd Then Exit For
                If occStart >= [end] AndAlso occStart > start Then Exit For
                If Not exceptions.Contains(id & "#" & index) AndAlso Intersects(occStart, occStart + duration, start, [end]) Then
                    Dim o As New Appointment() With {.Subject = pattern.Subject, .Start = occStart, .End = occStart + duration, .Type = AppointmentType.Occurrence}
                    pattern.CustomFields.CopyTo(o.CustomFields)
                    Yield o
                End If
                index += 1
            Next
        End Function

        Private Shared Iterator Function Occurrences(first As Date, kind As String, every As Integer, info As XElement) As IEnumerable(Of Date)
            Dim dayNumber = If(CType(info.Attribute("DayNumber"), Integer?), first.Day)
            Dim month = If(CType(info.Attribute("Month"), Integer?), first.Month)
            Dim days = If(CStr(info.Attribute("WeekDays")), first.DayOfWeek.ToString()).Split(","c).
                Select(Function(d) CType([Enum].Parse(GetType(DayOfWeek), d.Trim(), True), DayOfWeek)).ToList()
            For n = 0 To 100000
                Select Case kind
                    Case "Weekly"
                        Dim weekStart = first.Date.AddDays(-CInt(first.DayOfWeek)).AddDays(7 * every * n)
                        For d = 0 To 6
                            Dim day = weekStart.AddDays(d)
                            If days.Contains(day.DayOfWeek) AndAlso day >= first.Date Then Yield day + first.TimeOfDay
                        Next
                    Case "Monthly"
                        Dim m = New Date(first.Year, first.Month, 1).AddMonths(every * n)
                        Dim occ = m.AddDays(Math.Min(dayNumber, Date.DaysInMonth(m.Year, m.Month)) - 1) + first.TimeOfDay
                        If occ >= first Then Yield occ
                    Case "Yearly"
                        Dim y = first.Year + every * n
                        Dim occ = New Date(y, month, Math.Min(dayNumber, Date.DaysInMonth(y, month))) + first.TimeOfDay
                        If occ >= first Then Yield occ
                    Case Else
                        Yield first.AddDays(every * n)
                End Select
            Next
        End Function
    End Class

End Namespace
