' Plain data holders that carry values between layers with no behaviour of their own: a
' per-medicine discount, an RTF template tied to a department, a medicine detail row, a chargeable
' card with reimbursement amounts, and a customer-and-animal row for mass mailings.
Imports Torritix.Common.DevTypes
Public Class MedicineDiscount

    Public Property AppliedDiscount As Decimal?
    Public Property MedicineId As Integer

    ''' <summary>
    ''' AppliedDiscount is nullable and stored exactly as passed, so callers must handle Nothing as
    ''' a case separate from a zero discount.
    ''' </summary>
    Public Sub New(pMedicineId As Integer, pAppliedDiscount As Decimal?)
        Me.MedicineId = pMedicineId
        Me.AppliedDiscount = pAppliedDiscount
    End Sub
End Class

Public Class RTFTemplate
    Public DepartmentId As Integer
    Public TemplateRtf As String
    Public TemplateID As RichTextTemplate
End Class

''' <summary>
''' Every column here is a String, including dosage and interval bounds, so range checks or
''' arithmetic need parsing first.
''' </summary>
Public Class tbl_MedicineDetail

    Public Property col_MedicineName As String
    Public Property col_Substance As String
    Public Property col_MedicineGroup As String
    Public Property col_Preparation As String
    Public Property col_Strength As String
    Public Property col_StrengthUnit As String
    Public Property col_MedicineUnit As String
    Public Property col_RecDosageFrom As String
    Public Property col_RecDosageTo As String
    Public Property col_DosageUnit As String
    Public Property col_RecIntervalFrom As String
    Public Property col_RecIntervalTo As String
    Public Property col_CalcDosageFrom As String
    Public Property col_CalcDosageTo As String
    Public Property col_DosagePreparation As String
    Public Property col_CalcIntervalFrom As String
    Public Property col_CalcIntervalTo As String

End Class

Public Class ChargableCard
    Public Property Paid As Boolean
    Public Property Card As String
    Public Property CardId As Integer
    Public Property MaxReimbursableAmount() As Decimal
    Public Property ReimburseAmount() As Decimal
End Class


Public Class CustomersForMassMail
    Public Property col_ID As Integer
    Public Property col_Customer As String
    Public Property col_ZipCode As String
    Public Property col_City As String
    ''' <summary>
    ''' Birth and registration dates are nullable Dates, but col_AnimalBirthDate is a String and
    ''' col_IsInActive is an Integer, so each needs its own conversion.
    ''' </summary>
    Public Property col_BirthDate As Date?
    Public Property col_CustomerType As String
    Public Property col_IsInActive As Integer
    Public Property col_RDate As Date?
    ''' <summary>
    ''' The animal columns use nullable types, so a row can hold a customer whose animal values are
    ''' empty.
    ''' </summary>
    Public Property col_AnimalID As Integer?
    Public Property col_Animal As String
    Public Property col_AnimalSpecie As String
    Public Property col_AnimalBreed As String
    Public Property col_AnimalBirthDate As String
    Public Property col_AnimalBirthYear As Integer?
    Public Property col_ConsentId As Integer?
    Public Property col_AnimalInactiveID As Integer?
    Public Property col_ResponseType As Integer?
End Class
