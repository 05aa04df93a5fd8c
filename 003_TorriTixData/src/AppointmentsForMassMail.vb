' Holds one appointment row together with its customer, animal, consent and response values. The
' class has no mapping attributes and no logic, so whatever query fills it must set each property
' by name. Nullable properties stay Nothing when the source has no value, and the animal birth
' date is kept as text beside a separate nullable birth year.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraRichEdit.Export


Public Class AppointmentsForMassMail

    Public Property col_ID As Integer
    Public Property col_Customer As String
    Public Property col_Date As Nullable(Of Date)
    Public Property col_Description As String
    Public Property col_Status As Integer
    Public Property col_CustomerID As Integer
    Public Property col_AnimalID As Nullable(Of Integer)
    Public Property col_Animal As String
    Public Property col_AnimalSpecie As String
    Public Property col_AnimalBreed As String
    Public Property col_AnimalBirthDate As String
    Public Property col_AnimalBirthYear As Nullable(Of Integer)
    Public Property col_AnimalInactiveID As Nullable(Of Integer)
    Public Property col_IsInActive As Integer
    Public Property col_ConsentId As Nullable(Of Integer)
    Public Property col_ResponseType As Nullable(Of Integer)

End Class
