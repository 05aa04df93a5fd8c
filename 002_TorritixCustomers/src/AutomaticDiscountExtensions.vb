' Plain data classes shape customer search results for display: DisplayCustomer carries contact,
' billing and visit summaries plus a list of SearchAnimal. Callers fill the values, and only the
' name properties compute anything.
Imports System.Runtime.CompilerServices
Imports Torritix.Data
Imports Torritix.Common.Interfaces
Imports Torritix.Common.Entities
Imports Torritix.Common.DevTypes
Imports Torritix.Common


Public Class SearchAnimal

Private mName As String

Public Property col_HasHistory As Boolean
Public Property col_LatestAppointment As DateTime?

Public Property col_Species As String
Public Property col_Breed As String

Public Property col_ID As Integer
Public Property col_FutureAppointments As List(Of AnimalFutureAppointments)

Public Property col_subject As String

''' <summary>
''' The setter stores the raw value, and each read returns it passed through
''' Utility.StringExtensions.Proper.
''' </summary>
Public Property col_Name() As String
    Get
        Return Utility.StringExtensions.Proper(mName)
    End Get
    Set(ByVal Value As String)
        mName = Value
    End Set
End Property

ReadOnly Property col_NameAndBreed() As String
    Get
        ' Falls back to species when breed is null or empty, so breed "" with species "Dog" yields
        ' the formatted name plus " (Dog)".
        If String.IsNullOrEmpty(Me.col_Breed) Then
            Return Me.col_Name + " (" + Me.col_Species + ")"
        Else
            Return Me.col_Name + " (" + col_Breed + ")"
        End If
    End Get
End Property

End Class

Public Class DisplayCustomer



Public Property ID As Integer
Public Property Name As String
Public Property PostalCodeAndCity As String
Public Property Address As String
Public Property AmountDue() As Decimal
Public Property AmountOverdue() As Decimal
Public Property Notes() As String
Public Property Email() As String
Public Property CellPhone() As String
Public Property OtherPhone() As String
Public Property LastBillId() As Integer
Public Property LastBillNo() As String
Public Property PreferredVet() As String


''' <summary>
''' Defaults to Nothing, so callers must check before iterating.
''' </summary>
Public Property Animals As List(Of SearchAnimal) = Nothing
   
Public Property LastVisitDate As DateTime?
Public Property LastVisitID As Integer?
Public Property AmountLoss As Decimal


End Class
