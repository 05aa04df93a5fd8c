Imports System.Data.Linq.Mapping

''' <summary>
''' Holds one customer's name, address, producer number and last activity years together with a
''' selection flag, and has no behaviour of its own.
''' </summary>
Public Class AnonymizationCustomer

#Region "Properties"

  Public Property ID As Integer

  ''' <summary>
  ''' Starts as False, the Boolean default, until a caller sets it.
  ''' </summary>
  Public Property IsSelected As Boolean

  Public Property Customer As String

  Public Property FirstName As String

  Public Property LastName As String

  Public Property Address As String

  Public Property City As String

  Public Property PostalCode As String

  Public Property ProducerNo As String
  ''' <summary>
  ''' Year fields are nullable, so Nothing stays distinct from year 0.
  ''' </summary>
  Public Property LastMedicalYear As Integer?

  Public Property LastBillYear As Integer?

  Public Property LastAppointmentYear As Integer?

  ''' <summary>
  ''' Nullable like the year fields, so Nothing means no date is set.
  ''' </summary>
  Public Property RegistrationDate As Date?

#End Region

End Class
