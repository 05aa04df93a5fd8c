' Provides billing operations that each open their own TorriTixDataContext and write everything
' they change in a single SubmitChanges. ApplyPriceToBill looks up a journal and a price journal
' row, finds the journal's last open bill and applies that price to it.
' CancelInsuranceClaimForBill marks an exported insurance claim certificate for a bill as
' cancelled, removes its connected bill and diagnosis rows and tags the journal attachment text.
' IsBillConnectedToInsuranceBill reports whether any insurance bill refers back to the given bill.
Imports Torritix.Common.DevTypes
Imports Torritix.Common.Resources
Imports Torritix.Security

Public Class BillingRepository

    Public Shared Sub ApplyPriceToBill(pJournalId As Integer, pPriceId As Integer, pEvent As String)

        Using Context As New TorriTixDataContext

            Dim LineBill As New tbl_Bill
            Dim PriceTotal As Decimal
            Dim JournalRow = (From j In Context.tbl_Journals
                                 Where j.col_ID = pJournalId).FirstOrDefault
            Dim PriceJournalRow = (From f In Context.tbl_PriceJournals
                                   Where f.col_ID = pPriceId).FirstOrDefault
            ' If either id matches no row, nothing is written and the caller gets no signal.
            If JournalRow Is Nothing OrElse PriceJournalRow Is Nothing Then Return

            ' The tbl_Bill created above only serves as the receiver of GetLastOpenBill, and the
            ' variable is replaced by its result.
            LineBill = LineBill.GetLastOpenBill(JournalRow, Context)
            PriceTotal = PriceJournalRow.ClinicPriceTotal

            ' Null rows have already returned, so the fallback to 0 never applies here. The
            ' current User's ids and CollectionType.Lukitus are passed for every call.
            LineBill.ApplyPriceToBill(Context, If(PriceJournalRow?.col_ID, 0), 1, 0, JournalRow.col_ActiveEOCRateID, User.UserId, User.DepartmentId, pJournalId, CollectionType.Lukitus, True, pEvent, Nothing, PriceJournalRow.col_PriceText)

            ' Persists whatever ApplyPriceToBill staged on this context.
            Context.SubmitChanges()

        End Using
    End Sub

    Public Sub CancelInsuranceClaimForBill(ByVal pBillID As Integer)
        Using Context As New TorriTixDataContext
            ' Certificates whose number already contains the cancelled word are excluded. A repeat
            ' call for the same bill therefore finds only the replacement row and does nothing.
            If Context.tbl_InsuranceClaimCertificateExporteds.Where(Function(b) b.col_BillId = pBillID _
                                                                      And Not b.col_CertificateNo.Contains(GlossaryRes.Cancelled)).Any Then

                ' Only the first matching certificate is cancelled per call, even if the bill has
                ' several.
                Dim InsuranceItem = Context.tbl_InsuranceClaimCertificateExporteds.Where(Function(b) b.col_BillId = pBillID _
                                                                      And Not b.col_CertificateNo.Contains(GlossaryRes.Cancelled)).FirstOrDefault
                If InsuranceItem IsNot Nothing Then
                    Dim CertificateAttachment = (From i In Context.tbl_JournalAttachments
                                                 Where i.col_ID = InsuranceItem.col_JournalAttachmentID).FirstOrDefault

                    ' Without the attachment, no change at all is made.
                    If CertificateAttachment IsNot Nothing Then
                        ' For example, text "Claim" becomes "Claim - (C)" when
                        ' GlossaryRes.Cancelled is "C".
                        CertificateAttachment.col_Text = CertificateAttachment.col_Text & " - (" & GlossaryRes.Cancelled & ")"

                        ' Connected bill rows and diagnosis rows tied to the attachment are
                        ' deleted, not just flagged.
                        Dim BillRows = From i In Context.tbl_InsuranceClaimConnectedBillRows
                                       Where i.col_JournalAttachmentID = InsuranceItem.col_JournalAttachmentID
                        For Each item In BillRows
                            Context.tbl_InsuranceClaimConnectedBillRows.DeleteOnSubmit(item)
                        Next

                        Dim DiagnosisRows = From i In Context.tbl_InsuranceClaimConnectedDiagnosis
                                            Where i.col_JournalAttachmentID = InsuranceItem.col_JournalAttachmentID
                        For Each item In DiagnosisRows
                            Context.tbl_InsuranceClaimConnectedDiagnosis.DeleteOnSubmit(item)
                        Next

                        ' The number is changed by inserting a copy of the old row and deleting
                        ' the original, so "123" becomes "(C)- 123".
                        Dim CancelledCertificate As New tbl_InsuranceClaimCertificateExported
                        CancelledCertificate.col_CertificateNo = "(" & GlossaryRes.Cancelled & ")" & "- " & InsuranceItem.col_CertificateNo
                        CancelledCertificate.col_BillId = InsuranceItem.col_BillId
                        CancelledCertificate.col_ExportedReport = InsuranceItem.col_ExportedReport
                        CancelledCertificate.col_JournalAttachmentID = InsuranceItem.col_JournalAttachmentID
                        CancelledCertificate.col_JournalId = InsuranceItem.col_JournalId

                        Context.tbl_InsuranceClaimCertificateExporteds.InsertOnSubmit(CancelledCertificate)
                        Context.tbl_InsuranceClaimCertificateExporteds.DeleteOnSubmit(InsuranceItem)

                        ' Insert, deletes and the attachment edit are written together.
                        Context.SubmitChanges()
                    End If
                End If
            End If
        End Using
    End Sub

    Public Function IsBillConnectedToInsuranceBill(pBillId As Integer) As Boolean
        Dim lRetVal As Boolean = False

        Using Dc As New TorriTixDataContext

            ' Counts bills whose col_RefBillID points at pBillId and whose col_IsInsuranceBill is
            ' 1, so any such bill makes the result True.
            Dim BillQty = (From b In Dc.tbl_Bills
                           Where b.col_RefBillID = pBillId AndAlso b.col_IsInsuranceBill = 1
                           Select b).Count

            If BillQty > 0 Then
                lRetVal = True
            End If

        End Using

        Return lRetVal

    End Function
End Class
