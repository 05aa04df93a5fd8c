' Builds the replacement text for a merge code in a rich-text template, choosing it by comparing
' the merge code's name with the known merge codes.
Imports System.Data.Linq
Imports System.Data.SqlClient
Imports System.Linq.Expressions

Imports Torritix.Common
Imports Torritix.Common.BllHelper
Imports Torritix.Common.Bll
Imports U = Torritix.Utility
Imports Torritix.My.Resources
Imports Torritix.SQLChangeNotificationServiceLib
Imports Torritix.AppConfig
Imports Torritix.Security

Imports DevExpress.RichEdit.Export
Imports DevExpress.XtraEditors
Imports DevExpress.Office.Utils
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native

Partial Public Class TorriTixDataContext
    Inherits DataContext

    Partial Public NotInheritable Class RichTextTemplateContent
        Implements IDisposable


#Region "Methods"
        Private Function GetActualMergeFieldValue(ByVal pMergeCode As MergeCode, ByVal pDocument As String) As String
            Try
                Select Case pMergeCode.Name
                    Case MergeCodes.CurrentDate.Name
                        ' The date is read when the field is resolved, so each merge gets the
                        ' current date in the enterprise country's short format.
                        Return DateTime.Now.ToShortDateUsingCountryFormat(Settings.Enterprise.CountryCode)

                    Case MergeCodes.Signature.Name
                        Return User.UserFullName

                    Case Else
                        ' Any other merge code name resolves to an empty string, so unrecognised
                        ' fields produce no text.
                        Return String.Empty
                End Select
            Catch ex As Exception
                ' On failure the exception message, passed through GetRtfString, becomes the field
                ' value instead of the exception propagating to the caller.
                Return MergeFieldsCleaner.GetRtfString(ex.Message)
            End Try
        End Function
#End Region

    End Class


End Class
