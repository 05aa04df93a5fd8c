' Holds one appointment request read from XML: each public read/write property maps to a child
' element of an Appointment root, and DepartmentID converts the department text to a number on
' read.
Imports System.Xml.Serialization

''' <summary>
''' Klass som används vid serialisering/deserialisering.
''' </summary>
<Serializable()> _
<XmlRoot("Appointment")> _
Public Class MyClinicAppointment
    <XmlElement("CustomerID")> _
    Public Property CustomerId As Integer
    <XmlElement("AnimalID")> _
    Public Property AnimalId As Integer
    <XmlElement("StartDate")> _
    Public Property StartDate As String
    <XmlElement("StartTime")> _
    Public Property StartTime As String
    <XmlElement("OptionalStartDate")> _
    Public Property OptionalStartDate As String
    <XmlElement("OptionalStartTime")> _
    Public Property OptionalStartTime As String
    <XmlElement("Description")> _
    Public Property Description As String
    <XmlElement("DepartmentID")> _
    Public Property DepartmentIDString As String
    ''' <summary>
    ''' Parses DepartmentIDString on every read; "12" gives 12, while Nothing, "" or "abc" make
    ''' TryParse fail and yield Nothing. It has no setter, so XML serialization skips it and only
    ''' the string form is stored.
    ''' </summary>
    Public ReadOnly Property DepartmentID As Integer?
        Get
            Dim tempI As Integer
            If Integer.TryParse(Me.DepartmentIDString, tempI) Then
                Return tempI
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' The XML element name here is LoginValue, not PhoneNumber, so producers of the XML must use
    ''' that element name.
    ''' </summary>
    <XmlElement("LoginValue")> _
    Public Property PhoneNumber As String

End Class
