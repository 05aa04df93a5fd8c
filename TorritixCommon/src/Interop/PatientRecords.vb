Imports System.Data.SqlClient
Imports System.Text
Imports Torritix.Common.DevTypes

Namespace Torritix.Interop

    ''' <summary>
    ''' A medical record as plain text, read from the clinic database: anamnesis (free texts), treatments, diagnoses
    ''' (the treatment proposal) and prescribed medicines, each in date order. RTF contents are turned into plain text.
    ''' </summary>
    Public Class PatientRecords

        ''' <summary>
        ''' Every query returns two columns in the same shape, which ReadEntries relies on: column 0
        ''' is the entry's name and column 1 its comment. Anamnesis selects NULL as its name, so its
        ''' lines carry only the free text. A section type missing from this dictionary yields no
        ''' entries.
        ''' </summary>
        Private Shared ReadOnly SectionQueries As New Dictionary(Of JournalSectionTypes, String) From {
            {JournalSectionTypes.Anamnesis, "SELECT NULL, col_Content FROM dbo.tbl_JournalFreeText WHERE col_JournalID = @id AND col_IsPending = 0 ORDER BY col_Date, col_ID"},
            {JournalSectionTypes.Treatment, "SELECT col_TreatmentType, col_Comment FROM dbo.tbl_JournalTreatment WHERE col_JournalID = @id ORDER BY col_Date, col_ID"},
            {JournalSectionTypes.TreatmentProposal, "SELECT col_SkilledDiagnosis, col_Comment FROM dbo.tbl_JournalDiagnosis WHERE col_JournalID = @id ORDER BY col_Date, col_ID"},
            {JournalSectionTypes.Prescription, "SELECT col_MedicineName, col_Comment FROM dbo.tbl_JournalMedicine WHERE col_JournalID = @id ORDER BY col_Date, col_ID"}}

        ''' <summary>Every section with its name as a heading.</summary>
        Public Function GetMedicalRecordSummaryPlaintext(pMedicalRecordId As Integer) As String
            ' Each section runs its own query on its own connection. Sections whose text is empty
            ' are left out, and a blank line separates the sections that remain.
            Dim sb As New StringBuilder
            For Each section In SectionQueries.Keys
                Dim text = GetMedicalRecordSectionSummaryPlaintext(pMedicalRecordId, section)
                If text.Length = 0 Then Continue For
                If sb.Length > 0 Then sb.AppendLine()
                sb.AppendLine(section.ToString() & ":").AppendLine(text)
            Next
            ' TrimEnd drops the line break that the last AppendLine leaves, so a record with no
            ' entries gives an empty string.
            Return sb.ToString().TrimEnd()
        End Function

        ''' <summary>Only what was done: treatment types, diagnoses and medicines, separated by commas.</summary>
        Public Function GetMedicalRecordSympleSummaryPlaintext(pMedicalRecordId As Integer) As String
            Dim names As New List(Of String)
            ' Only column 0 is used, so comments are ignored here and Anamnesis is not read at
            ' all, since it has no names. Blank names are dropped, and a record with nothing in
            ' these sections gives an empty string.
            For Each section In {JournalSectionTypes.Treatment, JournalSectionTypes.TreatmentProposal, JournalSectionTypes.Prescription}
                names.AddRange(ReadEntries(pMedicalRecordId, section).Select(Function(e) e.Item1).Where(Function(n) Not String.IsNullOrWhiteSpace(n)))
            Next
            Return String.Join(", ", names)
        End Function

        ''' <summary>The entries of one section, one per line ("name: comment").</summary>
        Public Function GetMedicalRecordSectionSummaryPlaintext(pMedicalRecordId As Integer, pSectionType As JournalSectionTypes) As String
            ' A blank name gives the comment alone, and a blank comment gives the name alone. For
            ' example, name "X-ray" with comment "left leg" gives "X-ray: left leg", while an
            ' entry with both parts blank is dropped.
            Dim lines = ReadEntries(pMedicalRecordId, pSectionType).Select(
                Function(e) If(String.IsNullOrWhiteSpace(e.Item1), e.Item2, If(String.IsNullOrWhiteSpace(e.Item2), e.Item1, e.Item1 & ": " & e.Item2))).
                Where(Function(l) Not String.IsNullOrWhiteSpace(l))
            Return String.Join(Environment.NewLine, lines)
        End Function

        Private Shared Function ReadEntries(pMedicalRecordId As Integer, pSectionType As JournalSectionTypes) As List(Of Tuple(Of String, String))
            Dim result As New List(Of Tuple(Of String, String))
            Dim sql As String = Nothing
            If Not SectionQueries.TryGetValue(pSectionType, sql) Then Return result
            ' A new connection is opened and closed for each call, so the sections of one summary
            ' are not read in one transaction.
            Using cn As New SqlConnection(Torritix.AppConfig.Database.ExistingConnectionString), cmd As New SqlCommand(sql, cn)
                cmd.Parameters.AddWithValue("@id", pMedicalRecordId)
                cn.Open()
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        ' The name goes through Convert.ToString, so a non-text column 0 also
                        ' works. The comment uses GetString, so column 1 must hold text.
                        Dim name = If(r.IsDBNull(0), Nothing, Convert.ToString(r.GetValue(0)).Trim)
                        Dim comment = If(r.IsDBNull(1), Nothing, RtfToText(r.GetString(1)).Trim)
                        result.Add(Tuple.Create(name, comment))
                    End While
                End Using
            End Using
            Return result
        End Function

        ''' <summary>The text of an RTF document (or the value as it is when it is not RTF).</summary>
        Private Shared Function RtfToText(pValue As String) As String
            ' Only values that start with "{\rtf", after leading white space, are treated as RTF.
            ' Any other value is returned unchanged, and the caller trims it.
            If Not pValue.TrimStart().StartsWith("{\rtf", StringComparison.Ordinal) Then Return pValue
            ' The RichTextBox parses the RTF, and its Text property gives the content without
            ' formatting.
            Using box As New Windows.Forms.RichTextBox With {.Rtf = pValue}
                Return box.Text
            End Using
        End Function

    End Class

End Namespace
