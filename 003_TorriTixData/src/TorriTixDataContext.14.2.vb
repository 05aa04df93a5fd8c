' Builds the rich-text header for a document by choosing a "Header" template and filling its merge
' codes with department, client, customer, animal, user and title data. Both overloads pick a
' template the same way: they prefer one linked to the given department, and otherwise fall back
' to a template that is linked to no department. The merging itself is done by
' ChangeMergeCodesIntoActualValues. The first overload loads entities from IDs, and the second
' takes entities the caller already holds.
Option Strict On

Imports System.Data.Linq

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class RichTextTemplateContent

        ''' <summary>
        ''' ID-based overload. A value of -1 for any optional ID means that entity is left as
        ''' Nothing for the merge. This overload always passes True for the recipient flag.
        ''' </summary>
        Public Function GetDocumentHeaderContent(ByVal pDepartmentID As Integer, _
                                                 Optional ByVal pAccountingClientID As Integer = -1, Optional ByVal pCustomerID As Integer = -1, _
                                                 Optional ByVal pAnimalID As Integer = -1, Optional ByVal pUserID As Integer = -1, _
                                                 Optional ByVal pReportTitle As String = "") As String

            Dim vDepartmentID = pDepartmentID
            Dim vAccountClientID = pAccountingClientID
            Dim vCustomerID = pCustomerID
            Dim vAnimalID = pAnimalID
            Dim vUserID = pUserID
            Dim vDocumentContent As String = String.Empty
            Dim vRTFTemplateDepartment As tbl_RTFTemplateDepartment
            Dim vRTFTemplateContent As tbl_RTFTemplateContent = Nothing
            Dim vRTFTemplateMetaData As tbl_RTFTemplateMetaData


            'Bereitstellen der Daten, die in einen Brief eingefügt werden
            Dim vAccountClient As tbl_AccountClient = Nothing

            ' SingleOrDefault throws if more than one row matches the ID. Customer and department
            ' use FirstOrDefault instead, which takes the first match.
            If vAccountClientID <> -1 Then

                vAccountClient = (From c In Context.tbl_AccountClients _
                                     Where c.col_ID = vAccountClientID _
                                     Select c).SingleOrDefault

            End If

            Dim vCustomer As tbl_Customer = Nothing

            If vCustomerID <> -1 Then
                vCustomer = (From c In Context.tbl_Customers _
                             Where c.col_ID = vCustomerID).FirstOrDefault
            End If

            Dim vAnimal As tbl_Animal = Nothing

            If vAnimalID <> -1 Then

                vAnimal = (From a In Context.tbl_Animals _
                                  Where a.col_ID = vAnimalID _
                                  Select a).SingleOrDefault

            End If

            Dim vUser As tbl_User = Nothing

            If vUserID <> -1 Then

                vUser = (From u In Context.tbl_Users _
                         Where u.col_ID = vUserID _
                         Select u).SingleOrDefault

            End If

            ' The department is looked up without a -1 guard. An ID with no matching row gives
            ' Nothing, so the template query below can match no department link.
            Dim vDepartment = (From d In Context.tbl_Departments _
                               Where d.col_ID = vDepartmentID _
                               Select d).FirstOrDefault

            ' The department-specific template wins. This is a link row for this department whose
            ' metadata has the caption "Header" and the letter type 607. Changes to these criteria
            ' must be repeated in the fallback query and in the other overload.
            vRTFTemplateDepartment = (From t In Context.tbl_RTFTemplateDepartments _
                                              Where t.tbl_Department Is vDepartment AndAlso t.tbl_RTFTemplateMetaData.col_Caption = "Header" AndAlso t.tbl_RTFTemplateMetaData.col_StandardLetterTypeEnumID = 607 _
                                              Select t).FirstOrDefault

            If vRTFTemplateDepartment IsNot Nothing Then

                vRTFTemplateContent = vRTFTemplateDepartment.tbl_RTFTemplateMetaData.tbl_RTFTemplateContent

            Else

                ' Fallback to the general header. Requiring zero department links means a header
                ' customised for another department is never chosen here.
                vRTFTemplateMetaData = (From m In Context.tbl_RTFTemplateMetaDatas _
                                            Where m.col_StandardLetterTypeEnumID = 607 AndAlso m.col_Caption = "Header" AndAlso m.tbl_RTFTemplateDepartments.Count = 0 _
                                            Select m).FirstOrDefault

                vRTFTemplateContent = vRTFTemplateMetaData.tbl_RTFTemplateContent

            End If

            ' Any of the entity arguments may be Nothing, depending on which IDs were -1.
            Return ChangeMergeCodesIntoActualValues(vRTFTemplateContent, vDepartment, vAccountClient, vCustomer, vAnimal, vUser, pReportTitle, True)

        End Function

        ''' <summary>
        ''' Entity-based overload for callers that already hold the records, so nothing is reloaded.
        ''' ShowRecipient is forwarded to the merge and defaults to True.
        ''' </summary>
        Public Function GetDocumentHeaderContent(pDepartment As tbl_Department, _
                                                 Optional ByVal pAccountingClient As tbl_AccountClient = Nothing, Optional ByVal pCustomer As tbl_Customer = Nothing, _
                                                 Optional ByVal pAnimal As tbl_Animal = Nothing, Optional ByVal pUser As tbl_User = Nothing, _
                                                 Optional ByVal pReportTitle As String = "", Optional ByVal ShowRecipient As Boolean = True) As String


            Dim vDocumentContent As String = String.Empty
            Dim vRTFTemplateDepartment As tbl_RTFTemplateDepartment
            Dim vRTFTemplateContent As tbl_RTFTemplateContent = Nothing
            Dim vRTFTemplateMetaData As tbl_RTFTemplateMetaData


            ' Matches the department by reference, with the same "Header" and 607 criteria as the
            ' ID-based overload.
            vRTFTemplateDepartment = (From t In Context.tbl_RTFTemplateDepartments _
                                      Where t.tbl_Department Is pDepartment AndAlso t.tbl_RTFTemplateMetaData.col_Caption = "Header" AndAlso t.tbl_RTFTemplateMetaData.col_StandardLetterTypeEnumID = 607 _
                                      Select t).FirstOrDefault

            If vRTFTemplateDepartment IsNot Nothing Then

                vRTFTemplateContent = vRTFTemplateDepartment.tbl_RTFTemplateMetaData.tbl_RTFTemplateContent

            Else

                ' The same general-template fallback as the ID-based overload: a template with
                ' zero department links.
                vRTFTemplateMetaData = (From m In Context.tbl_RTFTemplateMetaDatas _
                                        Where m.col_StandardLetterTypeEnumID = 607 AndAlso m.col_Caption = "Header" AndAlso m.tbl_RTFTemplateDepartments.Count = 0 _
                                        Select m).FirstOrDefault

                vRTFTemplateContent = vRTFTemplateMetaData.tbl_RTFTemplateContent

            End If

            ' Unlike the ID-based overload, this one passes the caller's ShowRecipient choice
            ' through.
            Return ChangeMergeCodesIntoActualValues(vRTFTemplateContent, pDepartment, pAccountingClient, pCustomer, pAnimal, pUser, pReportTitle, ShowRecipient)


        End Function

    End Class

End Class
