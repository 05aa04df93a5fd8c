' Carries a customer's changed contact details as an XML document rooted at CustomerInfoChange,
' with each property bound to one child element of the same or similar name; every field except
' the integer customer ID stays raw text with no validation.
Imports System.Xml.Serialization

<Serializable>
<XmlRoot("CustomerInfoChange")>
Public Class MyClinicCustomerInfoChange

    <XmlElement("CustomerID")>
    Public Property CustomerId As Integer

    <XmlElement("CustomerFirstName")>
    Public Property CustomerFirstName As String

    <XmlElement("CustomerLastName")>
    Public Property CustomerLastName As String

    <XmlElement("VisitAddress")>
    Public Property VisitAddress As String

    <XmlElement("Address")>
    Public Property Address As String

    <XmlElement("ZipCode")>
    Public Property ZipCode As String

    <XmlElement("ZipCity")>
    Public Property ZipCity As String

    <XmlElement("Phone")>
    Public Property Phone As String

    <XmlElement("Mobile")>
    Public Property Mobile As String

    <XmlElement("Email")>
    Public Property Email As String

    <XmlElement("LoginValue")>
    Public Property LoginValue As String

End Class
