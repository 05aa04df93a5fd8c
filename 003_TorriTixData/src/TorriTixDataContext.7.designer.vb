Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class RichTextTemplateContent

        ''' <summary>
        ''' Get the footer for a given department and align the record
        ''' info and the animal info and username info into all of the 
        ''' content with the standard layout.
        ''' 
        ''' This must be called for every report .. usually the first step
        ''' </summary>
        ''' <param name="pReportTitle">OPTIONAL - If present it is aligned into the template otherwise the original title is used.</param>
        Public Function GetDocumentFooterContent(ByVal pDepartmentID As Integer, _
                                                 Optional ByVal pAccountingClientID As Integer = -1, _
                                                 Optional ByVal pCustomerID As Integer = -1, _
                                                 Optional ByVal pAnimalID As Integer = -1, _
                                                 Optional ByVal pUserID As Integer = -1, _
                                                 Optional ByVal pReportTitle As String = "") As String

            Dim StandardFooterContent As String = String.Empty

            Dim FooterDepartment As tbl_RTFTemplateDepartment
            Dim cRTFTemplateContent As tbl_RTFTemplateContent = Nothing


            Dim cAccountingClient As tbl_AccountClient = Nothing
            Dim cCustomer As tbl_Customer = Nothing
            Dim cAnimal As tbl_Animal = Nothing
            Dim cUser As tbl_User = Nothing

            If pAccountingClientID <> -1 Then
                cAccountingClient = (From c In Context.tbl_AccountClients Where c.col_ID = pAccountingClientID Select c).SingleOrDefault
            End If

            If pCustomerID <> -1 Then
                cCustomer = (From c In Context.tbl_Customers Where c.col_ID = pCustomerID).FirstOrDefault
            End If

            If pAnimalID <> -1 Then
                cAnimal = (From a In Context.tbl_Animals Where a.col_ID = pAnimalID Select a).SingleOrDefault
            End If

            If pUserID <> -1 Then
                cUser = (From u In Context.tbl_Users Where u.col_ID = pUserID Select u).SingleOrDefault
            End If

            Dim cDepartment As tbl_Department = (From d In Context.tbl_Departments Where d.col_ID = pDepartmentID Select d).FirstOrDefault

            ' Get the department specific footer - if it exists
            FooterDepartment = (From t In Context.tbl_RTFTemplateDepartments _
                                 Where t.tbl_Department Is cDepartment _
                                  AndAlso t.tbl_RTFTemplateMetaData.col_Caption = "Footer" _
                                    AndAlso t.tbl_RTFTemplateMetaData.col_StandardLetterTypeEnumID = 607 Select t).FirstOrDefault

            If Not FooterDepartment Is Nothing Then
                cRTFTemplateContent = FooterDepartment.tbl_RTFTemplateMetaData.tbl_RTFTemplateContent
            Else
                ' Not found - get the default
                Dim pFooter As tbl_RTFTemplateMetaData
                pFooter = (From m In Context.tbl_RTFTemplateMetaDatas _
                           Where m.col_StandardLetterTypeEnumID = 607 _
                             AndAlso m.col_Caption = "Footer" _
                             AndAlso m.tbl_RTFTemplateDepartments.Count = 0 Select m).FirstOrDefault
                cRTFTemplateContent = pFooter.tbl_RTFTemplateContent
            End If

            Return Me.ChangeMergeCodesIntoActualValues(cRTFTemplateContent, _
                                                       cDepartment, _
                                                       cAccountingClient, _
                                                       cCustomer, _
                                                       cAnimal, _
                                                       cUser, _
                                                       pReportTitle, _
                                                       True)

        End Function


        ''' <summary>
        ''' Get the footer for a given department and align the record
        ''' info and the animal info and username info into all of the 
        ''' content with the standard layout.
        ''' 
        ''' This must be called for every report .. usually the first step
        ''' </summary>
        ''' <param name="pDepartment">The department to be used in the header and footer</param>
        ''' <param name="pAccountingClient">The accounting client</param>
        ''' <param name="pCustomer">The customer (owner)</param>
        ''' <param name="pAnimal">The animal</param>
        ''' <param name="pUser">The user completing the record</param>
        ''' <param name="pReportTitle">OPTIONAL - If present it is aligned into the template otherwise the original title is used.</param>
        Public Function GetDocumentFooterContent( _
                                                 ByVal pDepartment As tbl_Department, _
                                                 Optional ByVal pAccountingClient As tbl_AccountClient = Nothing, _
                                                 Optional ByVal pCustomer As tbl_Customer = Nothing, _
                                                 Optional ByVal pAnimal As tbl_Animal = Nothing, _
                                                 Optional ByVal pUser As tbl_User = Nothing, _
                                                 Optional ByVal pReportTitle As String = "") As String

            Dim StandardFooterContent As String = String.Empty
            Dim FooterDepartment As tbl_RTFTemplateDepartment

            Dim cRTFTemplateContent As tbl_RTFTemplateContent = Nothing

            ' Get the department specific footer - if it exists
            FooterDepartment = (From t In Context.tbl_RTFTemplateDepartments _
                                 Where t.tbl_Department Is pDepartment _
                                  AndAlso t.tbl_RTFTemplateMetaData.col_Caption = "Footer" _
                                    AndAlso t.tbl_RTFTemplateMetaData.col_StandardLetterTypeEnumID = 607 Select t).FirstOrDefault

            If Not FooterDepartment Is Nothing Then
                cRTFTemplateContent = FooterDepartment.tbl_RTFTemplateMetaData.tbl_RTFTemplateContent
            Else
                ' Not found - get the default
                Dim pFooter As tbl_RTFTemplateMetaData
                pFooter = (From m In Context.tbl_RTFTemplateMetaDatas _
                           Where m.col_StandardLetterTypeEnumID = 607 _
                             AndAlso m.col_Caption = "Footer" _
                             AndAlso m.tbl_RTFTemplateDepartments.Count = 0 Select m).FirstOrDefault
                cRTFTemplateContent = pFooter.tbl_RTFTemplateContent
            End If

            Return Me.ChangeMergeCodesIntoActualValues(cRTFTemplateContent, _
                                                       pDepartment, _
                                                       pAccountingClient, _
                                                       pCustomer, _
                                                       pAnimal, _
                                                       pUser, _
                                                       pReportTitle, _
                                                       True)

        End Function


    End Class

End Class
