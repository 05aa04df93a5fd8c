Option Strict Off
Option Explicit On

Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Collections.Generic
Imports System.Linq
Imports System.Linq.Expressions
Imports System
Imports Torritix.DadesComuns
Imports Torritix.Common.Resources
Imports Torritix.Binaries.Resources
Imports Torritix.Utility
Imports Torritix.Security
Imports Torritix.AppConfig
Imports Torritix.Interop
Imports Torritix.Common.Bll
Imports CommonBll
Imports CommonJournalBLL
Imports System.Transactions
Imports pvJournal = Torritix.Common.Bll.Journal
Imports DevExpress.Office.Utils
Imports DevExpress.XtraRichEdit


Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext
    
    Partial Public NotInheritable Class RichTextTemplateContent
        Implements IDisposable
        
        Private Context As TorriTixDataContext
        
        Private Function GetActualMergeFieldValue2(ByVal pMergeCode As MergeCode, ByVal pDocument As String, ByVal pDepartment As tbl_Department, ByVal pAccountClient As tbl_AccountClient, ByVal pAddress As tbl_Customer, ByVal pAnimal As tbl_Animal, ByVal pUser As tbl_User, ByVal pReportTitle As String, Optional ByVal pShowRercipient As Boolean = true, Optional ByVal pReportNumber As String = "", Optional ByVal pReportAccountingDate As String = "") As String
            Try
                Select pMergeCode.Name
                    Case MergeCodes.AnimalName.Name
                        If pAnimal Is Nothing Then Return String.Empty Else Return pAnimal.col_Name.Proper()
                        
                    Case MergeCodes.AnimalSpecies.Name
                        If pAnimal Is Nothing OrElse pAnimal.col_AnimalSpeciesID Is Nothing Then Return String.Empty Else Return Translations.Instance.Species.GetValue(pAnimal.col_AnimalSpeciesID)
                        
                    Case MergeCodes.CurrentDate.Name
                        Return System.DateTime.Now.ToShortDateUsingCountryFormat(Settings.Enterprise.CountryCode)
                        
                    Case MergeCodes.NextTreatment.Name
                        If pAnimal Is Nothing Then Return String.Empty
                        Dim lAppointment As tbl_RosterAppointment = Context.ExecuteQuery(Of tbl_RosterAppointment)("SELECT  * FROM  tbl_RosterAppointments WHERE CAST(col_AnimalID  AS XML).value('(/Animals/Animal/@AnimalID)[1]', 'int') = {0} AND col_Deleted = 0 AND col_StartDate > {1} ORDER BY col_StartDate ASC", pAnimal.col_ID, Today).FirstOrDefault()
                        
                        If Not lAppointment Is Nothing AndAlso lAppointment.col_StartDate > Today Then
                            Return lAppointment.col_StartDate.ToString()
                        Else Return String.Concat("[", ErrorsRes.NoAppointmentsScheduled, "]")
                        End If
                        
                    Case MergeCodes.PreviousSummons.Name
                        Dim lVisits As IEnumerable(Of tbl_AppointmentVisit) = (From t As tbl_AppointmentVisit In Context.tbl_AppointmentVisits Where t.tbl_Animal Is pAnimal And t.tbl_RosterAppointment.col_StartDate < Now Order By t.tbl_RosterAppointment.col_StartDate Descending)
                        
                        If lVisits.Count() > 0 Then Return lVisits.First().tbl_RosterAppointment.col_StartDate.ToString() Else Return String.Concat("[", ErrorsRes.NoPreviousAppointments, "]")
                        
                    Case MergeCodes.Signature.Name
                        If pUser Is Nothing Then Return String.Empty
                        
                        Return pUser.col_Name.Proper()
                        
                    Case MergeCodes.CustomerName.Name
                        If Not pShowRercipient Then
                            Return String.Empty
                        Else
                            If Not pAddress Is Nothing Then Return pAddress.col_Customer.Proper() Else If Not pAnimal Is Nothing Then Return pAnimal.tbl_Customer.col_Customer.Proper() Else Return String.Empty
                        End If
                        
                    Case MergeCodes.CustomerAddress.Name
                        If Not pShowRercipient Then
                            Return String.Empty
                        Else
                            Dim sRet As String = String.Empty
                            Dim sCity As String = String.Empty
                            Dim sZipCode As String = String.Empty
                            If Not pAddress Is Nothing Then
                                If Not pAddress.tbl_ZipCode Is Nothing Then
                                    sCity = pAddress.tbl_ZipCode.col_City.Proper()
                                    sZipCode = pAddress.tbl_ZipCode.col_ZipCode
                                End If
                                
                                sRet = "{" + MergeFieldsCleaner.GetRtfString(pAddress.col_Address) + "}\line{" + sZipCode + " " + MergeFieldsCleaner.GetRtfString(sCity) + "}"
                                Return sRet
                            Else If Not pAnimal Is Nothing Then
                                If Not pAnimal.tbl_Customer.tbl_ZipCode Is Nothing Then
                                    sCity = pAnimal.tbl_Customer.tbl_ZipCode.col_City
                                    sZipCode = pAnimal.tbl_Customer.tbl_ZipCode.col_ZipCode
                                End If
                                
                                sRet = "{" + MergeFieldsCleaner.GetRtfString(pAnimal.tbl_Customer.col_Address) + "}\line{" + sZipCode + " " + MergeFieldsCleaner.GetRtfString(sCity) + "}"
                                
                                Return sRet
                            Else Return String.Empty
                            End If
                        End If
                        
                    Case MergeCodes.ClinicAddress.Name
                        Dim sRet As String = String.Empty
                        Dim lClinic As tbl_Clinic = (From c As tbl_Clinic In Context.tbl_Clinics Where c.col_ID = pDepartment.col_ClinicID).SingleOrDefault()
                        If Not lClinic Is Nothing Then
                            sRet = "{" + MergeFieldsCleaner.GetRtfString(lClinic.col_Address)
                            If lClinic.tbl_ZipCode IsNot Nothing Then sRet = sRet + "}\line{" + lClinic.tbl_ZipCode.col_ZipCode + " " + MergeFieldsCleaner.GetRtfString(lClinic.tbl_ZipCode.col_City)
                            sRet = sRet + "}"
                        End If
                        
                        Return sRet
                        
                        
                    Case MergeCodes.ClinicOpeningHours.Name
                        Dim sRet As String = String.Empty
                        Dim sValue As String = (From c As tbl_Clinic In Context.tbl_Clinics Where c.col_ID = pDepartment.col_ClinicID Select c.col_OpeningTime).SingleOrDefault()
                        If sValue Is Nothing Then Return sRet
                        
                        Dim sSeparators() As Char = {ControlChars.Cr}
                        
                        Dim lArr() As String = sValue.Split(sSeparators)
                        
                        For i As Integer = 0 To lArr.Count() - 1
                            If i > 0 Then
                                sRet &= "\line{"
                            Else
                                sRet &= "{"
                            End If
                            
                            sRet &= MergeFieldsCleaner.GetRtfString(lArr(i)) & "}"
                        Next
                        
                        Return sRet
                        
                    Case MergeCodes.ClinicContactInfo.Name
                        Dim iCount As Integer = 0
                        Dim sRet As String = String.Empty
                        
                        Dim lQuery As IQueryable(Of tbl_ContactClinic) = From c As tbl_ContactClinic In Context.tbl_ContactClinics Where c.col_IsVisibleInReceipt = 1 AndAlso c.col_ClinicID = pDepartment.col_ClinicID
                        
                        For Each c As tbl_ContactClinic In lQuery
                            sRet &= "\line{" & MergeFieldsCleaner.GetRtfString(c.tbl_ContactType.col_LocalizedValue) & ": " & MergeFieldsCleaner.GetRtfString(c.col_ContactValue) & "}"
                            iCount += 1
                        Next
                        
                        Return sRet
                        
                    Case MergeCodes.ClinicCustomerPaymentAccount.Name
                        If Not pAccountClient Is Nothing Then
                            Dim lAccount As tbl_AccountClientBankAccount = (From b As tbl_AccountClientBankAccount In Context.tbl_AccountClientBankAccounts Where b.tbl_AccountClient Is pAccountClient AndAlso b.col_IsDefaultAccount = 1).FirstOrDefault()
                            
                            If Not lAccount Is Nothing Then Return lAccount.col_GiroNo
                        End If
                        
                        Return String.Empty
                        
                    Case MergeCodes.DepartmentAddress.Name
                        Dim sRet As String = String.Empty
                        
                        Dim lDepartment As tbl_Department = (From d As tbl_Department In Context.tbl_Departments Where d.col_ID = pDepartment.col_ID).SingleOrDefault()
                        
                        If Not lDepartment Is Nothing Then
                            If lDepartment.col_IsUsingAddressFromClinic Then
                                Dim lClinic As tbl_Clinic = (From c As tbl_Clinic In Context.tbl_Clinics Where c.col_ID = pDepartment.col_ClinicID).SingleOrDefault()
                                If Not lClinic Is Nothing Then
                                    sRet = "{" & MergeFieldsCleaner.GetRtfString(lClinic.col_Address)
                                    If lClinic.tbl_ZipCode IsNot Nothing Then sRet = sRet & "}\line{" & lClinic.tbl_ZipCode.col_ZipCode & " " & MergeFieldsCleaner.GetRtfString(lClinic.tbl_ZipCode.col_City)
                                    sRet = sRet & "}"
                                End If
                            Else
                                sRet = "{" & MergeFieldsCleaner.GetRtfString(lDepartment.col_Address)
                                If lDepartment.tbl_ZipCode IsNot Nothing Then sRet = sRet & "}\line{" & lDepartment.tbl_ZipCode.col_ZipCode & " " & MergeFieldsCleaner.GetRtfString(lDepartment.tbl_ZipCode.col_City)
                                sRet = sRet & "}"
                            End If
                        End If
                        
                        Return sRet
                        
                    Case MergeCodes.DepartmentOpeningHours.Name
                        Dim sRet As String = String.Empty
                        Dim sValue As String = pDepartment.col_OpeningTime
                        
                        Dim sSeparators() As Char = {ControlChars.Cr}
                        
                        Dim lArr() As String = sValue.Split(sSeparators)
                        
                        For i As Integer = 0 To lArr.Count() - 1
                            If i > 0 Then
                                sRet &= "\line{"
                            Else
                                sRet &= "{"
                            End If
                            
                            sRet &= MergeFieldsCleaner.GetRtfString(lArr(i)) & "}"
                        Next
                        
                        Return sRet
                        
                    Case MergeCodes.DepartmentContactInfo.Name
                        Dim sRet As String = String.Empty
                        Dim iCount As Integer = 0
                        
                        For Each c As tbl_ContactDepartment In pDepartment.tbl_ContactDepartments
                            sRet &= "\line{" & MergeFieldsCleaner.GetRtfString(c.tbl_ContactType.col_LocalizedValue) & ": " & MergeFieldsCleaner.GetRtfString(c.col_ContactValue) & "}"
                            iCount += 1
                        Next
                        
                        Return sRet
                        
                    Case MergeCodes.CurrentUser.Name
                        Return MergeFieldsCleaner.GetRtfString(User.UserName())
                        
                    Case MergeCodes.ReportTitle.Name
                        Return MergeFieldsCleaner.GetRtfString(pReportTitle)
                        
                    Case MergeCodes.ReportNumber.Name
                        Return MergeFieldsCleaner.GetRtfString(pReportNumber)
                        
                    Case MergeCodes.ReportAccountingDate.Name
                        Return MergeFieldsCleaner.GetRtfString(pReportAccountingDate)
                        
                    Case MergeCodes.OrganizationNumber.Name
                        If Not pAccountClient Is Nothing Then Return MergeFieldsCleaner.GetRtfString(pAccountClient.col_OrgNo)
                        
                    Case MergeCodes.ClinicName.Name
                        Return User.ClinicName
                        
                    Case Else
                        Return String.Empty
                End Select
                
            Catch lEx As Exception
                Return MergeFieldsCleaner.GetRtfString(lEx.Message)
            End Try
            
            Return String.Empty
        End Function
        
    End Class
    
End Class
