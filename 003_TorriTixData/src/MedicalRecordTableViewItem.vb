''' <summary>
''' Builds a flat, display-ready summary of one journal entry: every public property is filled once,
''' in the constructor, from the journal row and its child collections (anamnesis, investigations,
''' diagnoses, medicines, treatments, attachments). The constructor stores the context, the journal
''' and a mode flag, then calls LoadRecordData, which reads the flag to choose between two shapes of
''' output. In single-item mode each text property holds only the first matching child, flattened
''' onto one line. Otherwise each property joins every matching child, separated by a blank line,
''' with line breaks kept.
''' </summary>
Public Class MedicalRecordTableViewItem
    Private m_Context As TorriTixDataContext
    Private m_Journal As tbl_Journal
    ''' <summary>
    ''' True gives the one-line, first-child-only summary; False concatenates every child record.
    ''' </summary>
    Private m_LoadOnlyOneItemPerRecord As Boolean
    Public Property JournalID As Integer
    Public Property JournalDate As Date
    Public Property JournalNumber As String
    Public Property Vet As String = ""
    Public Property Anamnesis As String = ""
    Public Property Examination As String = ""
    Public Property Diagnosis As String = ""
    Public Property Prescription As String = ""
    Public Property Ordination As String = ""
    Public Property Treatment As String = ""
    Public Property Reminder As String = ""
    Public Property Attachment As String = ""


    Public Sub New(ByVal pContext As TorriTixDataContext, ByVal pJournal As tbl_Journal, ByVal pLoadOnlyOneItemPerRecord As Boolean)
        m_Context = pContext
        m_Journal = pJournal
        m_LoadOnlyOneItemPerRecord = pLoadOnlyOneItemPerRecord
        ' Loading runs here, so the values are a snapshot: later changes to the journal or its
        ' children are not reflected until a new instance is built.
        LoadRecordData()
    End Sub


    Private Sub LoadRecordData()
        Using cntx As New TorriTixDataContext
            ' With no journal, the text properties stay at their "" defaults, JournalID stays 0
            ' and JournalNumber stays Nothing.
            If m_Journal Is Nothing Then Exit Sub
            JournalID = m_Journal.col_ID

            ' JournalNumber is set only together with the date, so an undated journal leaves it
            ' Nothing and ToString then returns Nothing.
            If m_Journal.col_Date.HasValue Then
                JournalDate = m_Journal.col_Date
                JournalNumber = m_Journal.JournalNumber
            End If

            Dim respUser As tbl_User = Nothing
            If m_Journal.col_ResponsibleUserID.HasValue Then
                ' The responsible user is looked up through the context passed to the constructor;
                ' if there is no such ID or no matching user, Vet keeps "".
                respUser = m_Context.tbl_Users.FirstOrDefault(Function(u) u.col_ID = m_Journal.col_ResponsibleUserID.Value)
            End If
            If respUser IsNot Nothing Then
                Vet = respUser.col_UserName
            End If

            If m_LoadOnlyOneItemPerRecord Then
                Dim record As tbl_JournalAnamnesi = m_Journal.tbl_JournalAnamnesis.FirstOrDefault
                ' Environment.NewLine is replaced first, then CRLF, then bare LF, so "a" CRLF "b"
                ' LF "c" becomes "a b c"; a lone CR is not replaced.
                If record IsNot Nothing AndAlso record.col_Comment IsNot Nothing Then Anamnesis = record.col_Comment.Replace(Environment.NewLine, " ").Replace(vbCrLf, " ").Replace(vbLf, " ")
                Dim exam As tbl_JournalInvestigate = m_Journal.tbl_JournalInvestigates.FirstOrDefault
                If exam IsNot Nothing AndAlso exam.col_Comment IsNot Nothing Then Examination = exam.col_Comment.Replace(Environment.NewLine, " ").Replace(vbCrLf, " ").Replace(vbLf, " ")
                Dim diag As tbl_JournalDiagnosi = m_Journal.tbl_JournalDiagnosis.FirstOrDefault
                If diag IsNot Nothing Then Diagnosis = diag.col_SkilledDiagnosis.Replace(Environment.NewLine, " ").Replace(vbCrLf, " ").Replace(vbLf, " ")
                ' Any non-zero col_IsPrescription counts as a prescription and gives "name
                ' number"; rows with zero are reported as ordinations below.
                Dim med As tbl_JournalMedicine = m_Journal.tbl_JournalMedicines.Where(Function(jm) jm.col_IsPrescription <> 0).FirstOrDefault
                If med IsNot Nothing Then Prescription = med.col_MedicineName & " " & med.col_No
                med = m_Journal.tbl_JournalMedicines.Where(Function(jm) jm.col_IsPrescription = 0).FirstOrDefault
                ' The dosage format pads to at least two integer digits and exactly two decimals,
                ' so 2.5 with unit ml gives "Name 02.50 ml", using the current culture's decimal
                ' separator.
                If med IsNot Nothing Then Ordination = med.col_MedicineName & " " & String.Format("{0:00.00}", med.col_Dosage1) & " " & med.col_DosageUnit
                Dim trtm As tbl_JournalTreatment = m_Journal.tbl_JournalTreatments.FirstOrDefault
                If trtm IsNot Nothing AndAlso trtm.col_Comment IsNot Nothing Then Treatment = trtm.col_Comment.Replace(Environment.NewLine, " ").Replace(vbCrLf, " ").Replace(vbLf, " ")
                Dim attchm As tbl_JournalAttachment = m_Journal.tbl_JournalAttachments.Where(Function(ja) ja.col_JournalAttachmentTypeID.HasValue AndAlso ja.col_JournalAttachmentTypeID.Value = DevLib.rJournalAttachmentType.ReminderText).FirstOrDefault
                If attchm IsNot Nothing AndAlso attchm.col_Text IsNot Nothing Then Reminder = attchm.col_Text.Replace(Environment.NewLine, " ").Replace(vbCrLf, " ").Replace(vbLf, " ")
                ' Only attachments with a type ID are considered; item photos and reminder texts
                ' are excluded here, and an empty or Nothing text leaves Attachment at "".
                attchm = m_Journal.tbl_JournalAttachments.Where(Function(ja) ja.col_JournalAttachmentTypeID.HasValue AndAlso ja.col_JournalAttachmentTypeID.Value <> DevLib.rJournalAttachmentType.ItemPhoto AndAlso ja.col_JournalAttachmentTypeID.Value <> DevLib.rJournalAttachmentType.ReminderText).FirstOrDefault
                If attchm IsNot Nothing AndAlso Not String.IsNullOrEmpty(attchm.col_Text) Then Attachment = attchm.col_Text.Replace(Environment.NewLine, " ").Replace(vbCrLf, " ").Replace(vbLf, " ")
            Else
                For Each record As tbl_JournalAnamnesi In m_Journal.tbl_JournalAnamnesis
                    ' The blank-line separator is added only once the text is non-empty, so a
                    ' first record whose comment is empty or Nothing causes the next one to follow
                    ' without a separator.
                    If Anamnesis <> String.Empty Then Anamnesis = Anamnesis & vbCrLf & vbCrLf
                    Anamnesis = Anamnesis & record.col_Comment
                Next

                For Each record As tbl_JournalInvestigate In m_Journal.tbl_JournalInvestigates
                    If Examination <> String.Empty Then Examination = Examination & vbCrLf & vbCrLf
                    Examination = Examination & record.col_Comment
                Next

                For Each record As tbl_JournalDiagnosi In m_Journal.tbl_JournalDiagnosis
                    If Diagnosis <> String.Empty Then Diagnosis = Diagnosis & vbCrLf & vbCrLf
                    ' Unlike single-item mode, each diagnosis here is prefixed with its code, as
                    ' "code diagnosis".
                    Diagnosis = Diagnosis & record.col_Code & " " & record.col_SkilledDiagnosis
                Next

                For Each med As tbl_JournalMedicine In m_Journal.tbl_JournalMedicines
                    If med.col_IsPrescription <> 0 Then
                        If Prescription <> String.Empty Then Prescription = Prescription & vbCrLf & vbCrLf
                        Prescription = Prescription & med.col_MedicineName & " " & med.col_No
                    Else
                        If Ordination <> String.Empty Then Ordination = Ordination & vbCrLf & vbCrLf
                        Ordination = Ordination & med.col_MedicineName & " " & String.Format("{0:00.00}", med.col_Dosage1) & " " & med.col_DosageUnit
                    End If
                Next
                For Each trtm As tbl_JournalTreatment In m_Journal.tbl_JournalTreatments
                    If Treatment <> String.Empty Then Treatment = Treatment & vbCrLf & vbCrLf
                    Treatment = Treatment & trtm.col_Comment
                Next

                ' Attachments without a type ID and item photos are skipped; of the rest, reminder
                ' texts go to Reminder and every other type goes to Attachment.
                For Each attchm As tbl_JournalAttachment In m_Journal.tbl_JournalAttachments.Where(Function(ja) ja.col_JournalAttachmentTypeID.HasValue AndAlso ja.col_JournalAttachmentTypeID.Value <> DevLib.rJournalAttachmentType.ItemPhoto)
                    If attchm.col_JournalAttachmentTypeID = DevLib.rJournalAttachmentType.ReminderText Then
                        If Reminder <> String.Empty Then Reminder = Reminder & vbCrLf & vbCrLf
                        Reminder = Reminder & attchm.col_Text
                    Else
                        If Attachment <> String.Empty Then Attachment = Attachment & vbCrLf & vbCrLf
                        Attachment = Attachment & attchm.col_Text
                    End If

                Next
            End If
        End Using
    End Sub


    ''' <summary>
    ''' The journal number serves as the display text, for example when the item is shown in a list.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.JournalNumber
    End Function
End Class
