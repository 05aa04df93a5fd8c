' Adds database lookups, text building, a fiscal-period date helper and state checks to the bill
' entity. The text lookups each open their own short-lived data context, find an enum value ID for
' this bill and join it to its translation in the requested language, returning an empty string
' when nothing matches. The reference text is built from the bill's loaded sub-lines without
' touching the database. The concurrency check re-reads the bill's stored row and compares it with
' the loaded copy. It reads and then clears the two shared flags m_SkippConcurrencyCheck and
' m_ReadUncommitedTransactions, so each flag affects only the next check.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System.Linq.Expressions
Imports System.Xml.Serialization
Imports Torritix.Data.Helpers
Imports Torritix.BR

Partial Public Class tbl_Bill
    Inherits EntityBase
    
#If False Then ' left out of the build: older per-date bill totals (by a bill-line type column and enums no version has; nothing calls them); tbl_Bill.5.vb holds the totals
    Public ReadOnly Property TotalMedicine(ByVal SubDate As DateTime) As Decimal
        Get
            Return (From s In Me.tbl_BillSubs Where s.col_BillDetailTypeEnumID = BillDetailType.Medicine Select If(s.col_DebitCreditEnumID = DebitCreditVal.Credit, s.col_Amount * 1, s.col_Amount * -1)).Sum
        End Get
    End Property
    
    Public ReadOnly Property TotalEquipment(ByVal SubDate As DateTime) As Decimal
        Get
            Return (From s In Me.tbl_BillSubs Where s.col_BillDetailTypeEnumID = BillDetailType.Equipment Select If(s.col_DebitCreditEnumID = DebitCreditVal.Credit, s.col_Amount * 1, s.col_Amount * -1)).Sum
        End Get
    End Property
    
    Public ReadOnly Property TotalSale(ByVal SubDate As DateTime) As Decimal
        Get
            Return (From s In Me.tbl_BillSubs Where s.col_BillDetailTypeEnumID = BillDetailType.Sale Select If(s.col_DebitCreditEnumID = DebitCreditVal.Credit, s.col_Amount * 1, s.col_Amount * -1)).Sum
        End Get
    End Property
    
    Public ReadOnly Property TotalOther(ByVal SubDate As DateTime) As Decimal
        Get
            Return (From s In Me.tbl_BillSubs Where s.col_BillDetailTypeEnumID = BillDetailType.Other Select If(s.col_DebitCreditEnumID = DebitCreditVal.Credit, s.col_Amount * 1, s.col_Amount * -1)).Sum
        End Get
    End Property
    
    Public ReadOnly Property TotalTax(ByVal SubDate As DateTime) As Decimal
        Get
            Return (From s In Me.tbl_BillSubs Where s.col_BillDetailTypeEnumID = BillDetailType.Tax Select If(s.col_DebitCreditEnumID = DebitCreditVal.Credit, s.col_Amount * 1, s.col_Amount * -1) * If(s.col_TaxRate Is Nothing, 1D, If(s.col_TaxRate = 0, 1D, (100 + s.col_TaxRate.Value) / 100))).Sum
        End Get
    End Property
#End If
    
    ''' <summary>
    ''' Returns the payment method text for this bill in the given language, or an empty string. The
    ''' method ID comes from the database function ufn_BillPaymentMethod rather than from a column
    ''' on the loaded entity, so every call costs two round trips.
    ''' </summary>
    Public Function GetPaymentMethod(ByVal pLanguageCode As String) As String
        Dim lReturnVal As String = String.Empty
        Dim paymentMethodEnumId As Integer?
        ' ExecuteQuery sends {0} as a query parameter filled with this bill's col_ID. The value is
        ' not pasted into the SQL text.
        Dim sSql As String = "SELECT [dbo].[ufn_BillPaymentMethod] ({0})"
        
        Using dbContext As TorriTixDataContext = New TorriTixDataContext
            ' FirstOrDefault on Integer? yields Nothing both when no row comes back and when the
            ' function returns NULL, and either case ends the lookup with an empty string.
            paymentMethodEnumId = dbContext.ExecuteQuery(Of Integer?)(sSql, Me.col_ID).FirstOrDefault
            
            If (paymentMethodEnumId Is Nothing) Then
                Return String.Empty
            End If
            
            ' The join with tbl_EnumValues and the BillPaymentMethod type filter drop any ID that
            ' belongs to another enum type. When several translations match, only the first is
            ' taken.
            lReturnVal = (From e In dbContext.tbl_EnumValueTranslations Join v In dbContext.tbl_EnumValues On e.col_RefEnumValueID Equals v.col_ID
                          Where e.col_Languagecode = pLanguageCode _
                            And v.col_EnumType = "BillPaymentMethod" _
                            And e.col_RefEnumValueID = paymentMethodEnumId
                          Select e.col_EnumText).FirstOrDefault
            ' A missing translation for the language code gives an empty string, never Nothing.
            If lReturnVal Is Nothing Then lReturnVal = String.Empty
        End Using
        
        Return lReturnVal
    End Function
    
    ''' <summary>
    ''' Same translation lookup as GetPaymentMethod, but keyed by the loaded col_BillStatusEnumID
    ''' with no function call. A status changed in memory but not yet saved is therefore translated
    ''' as it stands.
    ''' </summary>
    Public Function GetBillStatus(ByVal pLanguageCode As String) As String
        Dim lReturnVal As String = String.Empty
        
        Using dbContext As TorriTixDataContext = New TorriTixDataContext
            lReturnVal = (From e In dbContext.tbl_EnumValueTranslations Join v In dbContext.tbl_EnumValues On e.col_RefEnumValueID Equals v.col_ID
                          Where e.col_Languagecode = pLanguageCode _
                            And v.col_EnumType = "BillStatus" _
                            And e.col_RefEnumValueID = Me.col_BillStatusEnumID
                          Select e.col_EnumText).FirstOrDefault
            If lReturnVal Is Nothing Then lReturnVal = String.Empty
        End Using
        
        Return lReturnVal
    End Function
    
    ''' <summary>
    ''' Joins the distinct journal and sale references of all sub-lines with ", ". Journal
    ''' references come first, then sale references not already listed, each in sub-line order.
    ''' Example: journal refs "J1", "J1", "" and sale refs "S1", "J1" give "J1, S1". A bill with no
    ''' references returns an empty string.
    ''' </summary>
    Public Function GetBillReference() As String
        Dim sReferenceText As String = String.Empty
        Dim journalReferences As New List(Of String)
        Dim sJournalReference As String
        
        For Each subEntity As tbl_BillSub In tbl_BillSubs
            sJournalReference = String.Empty
            sJournalReference = subEntity.GetJournalReference
            
            ' VB string comparison treats Nothing as equal to "", so a Nothing reference is
            ' skipped here as well.
            If (sJournalReference <> String.Empty) Then
                If Not (journalReferences.Contains(sJournalReference)) Then
                    journalReferences.Add(sJournalReference)
                End If
            End If
        Next
        
        Dim sSaleReference As String
        
        ' A second pass, so that all sale references follow the journal references instead of
        ' being interleaved with them.
        For Each subEntity As tbl_BillSub In tbl_BillSubs
            sSaleReference = String.Empty
            sSaleReference = subEntity.GetSaleReference
            
            If (sSaleReference <> String.Empty) Then
                If Not (journalReferences.Contains(sSaleReference)) Then
                    journalReferences.Add(sSaleReference)
                End If
            End If
        Next
        
        For Each sRef As String In journalReferences
            If (sReferenceText = String.Empty) Then
                sReferenceText = sRef
            Else
                sReferenceText &= ", " & sRef
            End If
        Next
        
        Return sReferenceText
    End Function
    
    ''' <summary>
    ''' Returns the first and last day of the fiscal sub-period that contains pBillSubRDate. pPeriod
    ''' sets how many parts the fiscal year is split into. pFiscalYear gives the fiscal start as
    ''' "MMDD" and falls back to 1 January.
    ''' </summary>
    Private Function GetDatesForValidPeriod(ByVal pPeriod As Integer, ByVal pBillSubRDate As Date, ByVal pFiscalYear As String) As Date()
        ' An upper bound of 2 gives three elements, and only indexes 0 and 1 are filled below.
        Dim aDates(2) As Date
        Dim oDate1, oDate2, oFiscalStart As Date
        Dim iMonthNo As Integer = pPeriod
        Dim iBlZMonthNo As Integer = pBillSubRDate.Month
        Dim iStartMonthNo As Integer = 1
        Dim iStartDayNo As Integer = 1
        Dim dFiscalYearStartDate As Date = New Date(pBillSubRDate.Year, 1, 1)
        Dim dBillSubRDate As Date = New Date(pBillSubRDate.Year, 1, 1)
        
        ' Only a four-character value is read: the first two digits are the month and the last two
        ' the day, so "0401" means 1 April. Non-numeric characters make CInt throw.
        If Not (pFiscalYear Is Nothing OrElse pFiscalYear Is String.Empty OrElse pFiscalYear.Length <> 4) Then
            iStartDayNo = CInt(pFiscalYear.Substring(2, 2))
            iStartMonthNo = CInt(pFiscalYear.Substring(0, 2))
            
            Dim sFiscalYearStartDate As String = pFiscalYear.Substring(2, 2) & "." & pFiscalYear.Substring(0, 2) & "." & pBillSubRDate.Year.ToString
            dFiscalYearStartDate = ParseDate(sFiscalYearStartDate, dFiscalYearStartDate)
        End If
        
        ' Uses the bill's calendar year, or the year before when the bill date lies before
        ' the fiscal start. A month or day outside the calendar range, such as "1332",
        ' throws here.
        oFiscalStart = New Date(pBillSubRDate.Year, iStartMonthNo, iStartDayNo)
        If pBillSubRDate.Date < oFiscalStart Then oFiscalStart = oFiscalStart.AddYears(-1)
        
        ' Counts the month number from the fiscal start in the same month steps as the
        ' periods below. Example: start 1 April 2023 makes 15 May 2023 fiscal month 2.
        iBlZMonthNo = 1
        While iBlZMonthNo < 12 AndAlso oFiscalStart.AddMonths(iBlZMonthNo) <= pBillSubRDate.Date
            iBlZMonthNo += 1
        End While
        
        ' 1 returns the whole fiscal year, 2 halves, 3 four-month thirds, 4 quarters, 6 two-month
        ' parts and 12 single months, each ending the day before the next part starts. Example:
        ' start 1 April 2023 with bill date 15 May 2023 (fiscal month 2) and pPeriod 4 falls in
        ' case 1 To 3, giving 1 April 2023 to 30 June 2023.
        Select Case iMonthNo
            Case 1
                oDate1 = oFiscalStart
                oDate2 = oFiscalStart.AddMonths(12).AddDays(-1)
                
            Case 2
                Select Case iBlZMonthNo
                    Case 1 To 6
                        oDate1 = oFiscalStart
                        oDate2 = oFiscalStart.AddMonths(6).AddDays(-1)
                        
                    Case 7 To 12
                        oDate1 = oFiscalStart.AddMonths(6)
                        oDate2 = oFiscalStart.AddMonths(12).AddDays(-1)
                        
                End Select
                
            Case 3
                Select Case iBlZMonthNo
                    Case 1 To 4
                        oDate1 = oFiscalStart
                        oDate2 = oFiscalStart.AddMonths(4).AddDays(-1)
                        
                    Case 5 To 8
                        oDate1 = oFiscalStart.AddMonths(4)
                        oDate2 = oFiscalStart.AddMonths(8).AddDays(-1)
                        
                    Case 9 To 12
                        oDate1 = oFiscalStart.AddMonths(8)
                        oDate2 = oFiscalStart.AddMonths(12).AddDays(-1)
                End Select
                
            Case 4
                Select Case iBlZMonthNo
                    Case 1 To 3
                        oDate1 = oFiscalStart
                        oDate2 = oFiscalStart.AddMonths(3).AddDays(-1)
                        
                    Case 4 To 6
                        oDate1 = oFiscalStart.AddMonths(3)
                        oDate2 = oFiscalStart.AddMonths(6).AddDays(-1)
                        
                    Case 7 To 9
                        oDate1 = oFiscalStart.AddMonths(6)
                        oDate2 = oFiscalStart.AddMonths(9).AddDays(-1)
                        
                    Case 10 To 12
                        oDate1 = oFiscalStart.AddMonths(9)
                        oDate2 = oFiscalStart.AddMonths(12).AddDays(-1)
                End Select
                
            Case 6
                Select Case iBlZMonthNo
                    Case 1 To 2
                        oDate1 = oFiscalStart
                        oDate2 = oFiscalStart.AddMonths(2).AddDays(-1)
                    Case 3 To 4
                        oDate1 = oFiscalStart.AddMonths(2)
                        oDate2 = oFiscalStart.AddMonths(4).AddDays(-1)
                        
                    Case 5 To 6
                        oDate1 = oFiscalStart.AddMonths(4)
                        oDate2 = oFiscalStart.AddMonths(6).AddDays(-1)
                        
                    Case 7 To 8
                        oDate1 = oFiscalStart.AddMonths(6)
                        oDate2 = oFiscalStart.AddMonths(8).AddDays(-1)
                    Case 9 To 10
                        oDate1 = oFiscalStart.AddMonths(8)
                        oDate2 = oFiscalStart.AddMonths(10).AddDays(-1)
                        
                    Case 11 To 12
                        oDate1 = oFiscalStart.AddMonths(10)
                        oDate2 = oFiscalStart.AddMonths(12).AddDays(-1)
                End Select
                
            Case 12
                Select Case iBlZMonthNo
                    Case 1
                        oDate1 = oFiscalStart
                        oDate2 = oFiscalStart.AddMonths(1).AddDays(-1)
                    Case 2
                        oDate1 = oFiscalStart.AddMonths(1)
                        oDate2 = oFiscalStart.AddMonths(2).AddDays(-1)
                    Case 3
                        oDate1 = oFiscalStart.AddMonths(2)
                        oDate2 = oFiscalStart.AddMonths(3).AddDays(-1)
                    Case 4
                        oDate1 = oFiscalStart.AddMonths(3)
                        oDate2 = oFiscalStart.AddMonths(4).AddDays(-1)
                    Case 5
                        oDate1 = oFiscalStart.AddMonths(4)
                        oDate2 = oFiscalStart.AddMonths(5).AddDays(-1)
                    Case 6
                        oDate1 = oFiscalStart.AddMonths(5)
                        oDate2 = oFiscalStart.AddMonths(6).AddDays(-1)
                    Case 7
                        oDate1 = oFiscalStart.AddMonths(6)
                        oDate2 = oFiscalStart.AddMonths(7).AddDays(-1)
                    Case 8
                        oDate1 = oFiscalStart.AddMonths(7)
                        oDate2 = oFiscalStart.AddMonths(8).AddDays(-1)
                    Case 9
                        oDate1 = oFiscalStart.AddMonths(8)
                        oDate2 = oFiscalStart.AddMonths(9).AddDays(-1)
                    Case 10
                        oDate1 = oFiscalStart.AddMonths(9)
                        oDate2 = oFiscalStart.AddMonths(10).AddDays(-1)
                    Case 11
                        oDate1 = oFiscalStart.AddMonths(10)
                        oDate2 = oFiscalStart.AddMonths(11).AddDays(-1)
                    Case 12
                        oDate1 = oFiscalStart.AddMonths(11)
                        oDate2 = oFiscalStart.AddMonths(12).AddDays(-1)
                End Select
                
            ' Period 5, and any value not listed here, leaves both dates at the default Date value
            ' (1 January 0001).
            Case 5 'Individuell
                'macht nix
        End Select
        
        ' The end date comes from AddMonths and AddDays(-1). When the start day is late in the
        ' month, AddMonths clips it to the month's last day, so a part may end earlier than a
        ' plain day count suggests.
        aDates(0) = oDate1
        aDates(1) = oDate2
        
        Return aDates
    End Function
    
    ''' <summary>
    ''' Checks whether the bill was changed in the database by someone else.
    ''' </summary>
    ''' <returns>True if the stored status or unpaid amount differs or the check failed.</returns>
    Public ReadOnly Property CheckConcurrencyIssues() As Boolean
        Get
            ' Reading this property changes state: it clears the skip flag and the
            ' uncommitted-read flag, so two reads in a row can return different results.
            Dim blnChanged As Boolean = False
            Dim oBillData As tbl_Bill
            Dim sSql As String = "SELECT * FROM tbl_Bill WHERE col_ID = {0}"
            
            Try
                ' A one-shot bypass: the check after the flag is set reports no change and re-arms
                ' itself for the next read.
                If (m_SkippConcurrencyCheck = True) Then
                    m_SkippConcurrencyCheck = False
                    Return False
                End If
                Using dbContext As TorriTixDataContext = New TorriTixDataContext
                    ' The dirty-read variant is used for this one query only, because the flag is
                    ' reset right after it.
                    If m_ReadUncommitedTransactions Then 'Specifies that statements can read rows that have been modified by other transactions but not yet committed.
                        sSql = "SELECT * FROM tbl_Bill WITH (NOLOCK) WHERE col_ID = {0}"
                    End If
                    oBillData = dbContext.ExecuteQuery(Of tbl_Bill)(sSql, Me.col_ID).FirstOrDefault
                    m_ReadUncommitedTransactions = False
                    
                    ' A bill row that no longer exists is reported as unchanged, not as a
                    ' conflict.
                    If (oBillData Is Nothing) Then Return False
                End Using
                
                ' Only the status and the unpaid amount are compared, so edits to other columns by
                ' someone else are not detected.
                If (oBillData.col_BillStatusEnumID <> Me.col_BillStatusEnumID) OrElse (Decimal.Compare(oBillData.col_AmountUnpaid, Me.col_AmountUnpaid) <> 0) Then blnChanged = True
                
            Catch ex As Exception
                Return True
            End Try
            
            Return blnChanged
        End Get
    End Property
    
    ''' <summary>
    ''' Gets whether the bill is an invoice with an unpaid amount.
    ''' </summary>
    ''' <returns>True if the bill is an unpaid invoice.</returns>
    Public ReadOnly Property IsUnpaidInvoice() As Boolean 
        Get
            ' Needs an invoice number that is not Nothing (an empty string still counts) and an
            ' unpaid amount strictly above zero. Zero or negative amounts give False.
            Dim blnSucess As Boolean = False
            
            If col_InvoiceNo IsNot Nothing Then
                If col_AmountUnpaid > 0 Then
                    blnSucess = True
                End If
            End If
            
            Return blnSucess
        End Get
    End Property
    
    ''' <summary>
    ''' Gets whether the bill is an order that has not been booked yet.
    ''' </summary>
    ''' <returns>True if the bill is an order.</returns>
    Public ReadOnly Property IsOrder() As Boolean
        Get
            Dim blnIsOrder As Boolean = False
            
            ' An order is a bill whose prefix begins with an upper-case "O" and that has no
            ' accounting date yet. col_BillPrefix must be set, because calling StartsWith on
            ' Nothing throws.
            If Me.col_BillPrefix.StartsWith("O") AndAlso
                Me.col_AccountingDate Is Nothing Then
                blnIsOrder = True
            End If
            
            Return blnIsOrder
        End Get
    End Property
    
End Class
