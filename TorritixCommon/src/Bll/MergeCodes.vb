Imports System.Text
Imports System.Text.RegularExpressions

Namespace Torritix.Common.Bll

    ''' <summary>
    ''' A merge field of the text templates. In stored RTF a field is its two-digit number in braces, Id = "\{23\}"
    ''' (the text "{23}"); while a user edits a template the field shows by its caption, NameCode = "\{Report title\}".
    ''' Name is the field's name in code (MergeCodes.ReportTitle.Name = "ReportTitle").
    ''' </summary>
    Public Class MergeCode

        ''' <summary>
        ''' Captures the three values every other member derives from. Number decides the stored
        ''' form (Id), Caption decides the editable form (NameCode), and Name is only carried along.
        ''' </summary>
        Public Sub New(pNumber As Integer, pName As String, pCaption As String)
            Number = pNumber
            Name = pName
            Caption = pCaption
        End Sub

        Public ReadOnly Property Number As Integer
        Public ReadOnly Property Name As String
        Public ReadOnly Property Caption As String

        ''' <summary>The field as stored in RTF: \{number\}.</summary>
        Public ReadOnly Property Id As String
            Get
                ' All numbers declared in MergeCodes run from 10 to 50, so every Id has two digits
                ' between the escaped braces; for example, 23 gives \{23\}. The closing \} is part
                ' of the Id, so no Id can match the start of a longer one in String.Replace.
                Return "\{" & Number.ToString() & "\}"
            End Get
        End Property

        ''' <summary>The field as the user sees it in RTF: \{caption\}.</summary>
        Public ReadOnly Property NameCode As String
            Get
                ' The caption goes through GetRtfString, so backslashes, braces, line breaks and
                ' non-ASCII characters in it are escaped the same way an RTF editor would store
                ' them. That lets the text match literally after CleanDocument has run.
                Return "\{" & MergeFieldsCleaner.GetRtfString(Caption) & "\}"
            End Get
        End Property

        Public Overrides Function ToString() As String
            ' Uses plain, unescaped braces, so this is the display form for lists and dialogs, not
            ' an RTF fragment.
            Return "{" & Caption & "}"
        End Function

    End Class

    ''' <summary>The merge fields of the text templates, in the order they are merged.</summary>
    Public NotInheritable Class MergeCodes

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Each field gets a distinct number and a distinct caption. The two Replace loops in
        ''' ChangeMergeCodesToMergeCodeNames and ChangeMergeCodeNamesToMergeCodes depend on that to
        ''' map one form back to exactly one field.
        ''' </summary>
        Public Shared ReadOnly AnimalName As New MergeCode(10, "AnimalName", "Animal name")
        Public Shared ReadOnly AnimalSpecies As New MergeCode(11, "AnimalSpecies", "Animal species")
        Public Shared ReadOnly AnimalBreed As New MergeCode(12, "AnimalBreed", "Animal breed")
        Public Shared ReadOnly AnimalGender As New MergeCode(13, "AnimalGender", "Animal gender")
        Public Shared ReadOnly AnimalColor As New MergeCode(14, "AnimalColor", "Animal colour")
        Public Shared ReadOnly AnimalBorn As New MergeCode(15, "AnimalBorn", "Animal born")
        Public Shared ReadOnly AnimalIDNumber As New MergeCode(16, "AnimalIDNumber", "Animal ID number")
        Public Shared ReadOnly AnimalWeight As New MergeCode(17, "AnimalWeight", "Animal weight")
        Public Shared ReadOnly CustomerName As New MergeCode(18, "CustomerName", "Customer name")
        Public Shared ReadOnly CustomerAddress As New MergeCode(19, "CustomerAddress", "Customer address")
        Public Shared ReadOnly CustomerNo As New MergeCode(20, "CustomerNo", "Customer number")
        Public Shared ReadOnly CustomerType As New MergeCode(21, "CustomerType", "Customer type")
        Public Shared ReadOnly CustomerOrgNo As New MergeCode(22, "CustomerOrgNo", "Customer organisation number")
        Public Shared ReadOnly ReportTitle As New MergeCode(23, "ReportTitle", "Report title")
        Public Shared ReadOnly ReportNumber As New MergeCode(24, "ReportNumber", "Report number")
        Public Shared ReadOnly ReportAccountingDate As New MergeCode(25, "ReportAccountingDate", "Report accounting date")
        Public Shared ReadOnly ClinicName As New MergeCode(26, "ClinicName", "Clinic name")
        Public Shared ReadOnly ClinicAddress As New MergeCode(27, "ClinicAddress", "Clinic address")
        Public Shared ReadOnly ClinicContactInfo As New MergeCode(28, "ClinicContactInfo", "Clinic contact information")
        Public Shared ReadOnly ClinicOpeningHours As New MergeCode(29, "ClinicOpeningHours", "Clinic opening hours")
        Public Shared ReadOnly ClinicCustomerPaymentAccount As New MergeCode(30, "ClinicCustomerPaymentAccount", "Clinic payment account")
        Public Shared ReadOnly DepartmentName As New MergeCode(31, "DepartmentName", "Department name")
        Public Shared ReadOnly DepartmentAddress As New MergeCode(32, "DepartmentAddress", "Department address")
        Public Shared ReadOnly DepartmentContactInfo As New MergeCode(33, "DepartmentContactInfo", "Department contact information")
        Public Shared ReadOnly DepartmentOpeningHours As New MergeCode(34, "DepartmentOpeningHours", "Department opening hours")
        Public Shared ReadOnly OrganizationNumber As New MergeCode(35, "OrganizationNumber", "Organisation number")
        Public Shared ReadOnly AccountUnitName As New MergeCode(36, "AccountUnitName", "Account unit name")
        Public Shared ReadOnly CurrentDate As New MergeCode(37, "CurrentDate", "Current date")
        Public Shared ReadOnly CurrentUser As New MergeCode(38, "CurrentUser", "Current user")
        Public Shared ReadOnly Signature As New MergeCode(39, "Signature", "Signature")
        Public Shared ReadOnly ResponsibleVet As New MergeCode(40, "ResponsibleVet", "Responsible veterinarian")
        Public Shared ReadOnly JournalNo As New MergeCode(41, "JournalNo", "Medical record number")
        Public Shared ReadOnly JournalTextLastVisit As New MergeCode(42, "JournalTextLastVisit", "Medical record text of last visit")
        Public Shared ReadOnly Diagnosis As New MergeCode(43, "Diagnosis", "Diagnosis")
        Public Shared ReadOnly NextTreatment As New MergeCode(44, "NextTreatment", "Next treatment")
        Public Shared ReadOnly PreviousSummons As New MergeCode(45, "PreviousSummons", "Previous summons")
        Public Shared ReadOnly PersonalNo As New MergeCode(46, "PersonalNo", "Personal number")
        Public Shared ReadOnly PersonalPronoun As New MergeCode(47, "PersonalPronoun", "Personal pronoun")
        Public Shared ReadOnly OtherContacts As New MergeCode(48, "OtherContacts", "Other contacts")
        Public Shared ReadOnly OtherPayer As New MergeCode(49, "OtherPayer", "Other payer")
        Public Shared ReadOnly OtherRegisterNumber As New MergeCode(50, "OtherRegisterNumber", "Other register number")

        ''' <summary>
        ''' Shared field initializers run in declaration order. This list must therefore stay below
        ''' the 41 fields it names; otherwise it would collect Nothing entries. A new field must be
        ''' added both above and here, or neither conversion will touch it.
        ''' </summary>
        Private Shared ReadOnly m_All As New List(Of MergeCode) From {
            AnimalName, AnimalSpecies, AnimalBreed, AnimalGender, AnimalColor, AnimalBorn, AnimalIDNumber, AnimalWeight,
            CustomerName, CustomerAddress, CustomerNo, CustomerType, CustomerOrgNo, ReportTitle, ReportNumber, ReportAccountingDate,
            ClinicName, ClinicAddress, ClinicContactInfo, ClinicOpeningHours, ClinicCustomerPaymentAccount,
            DepartmentName, DepartmentAddress, DepartmentContactInfo, DepartmentOpeningHours, OrganizationNumber, AccountUnitName,
            CurrentDate, CurrentUser, Signature, ResponsibleVet, JournalNo, JournalTextLastVisit, Diagnosis, NextTreatment, PreviousSummons,
            PersonalNo, PersonalPronoun, OtherContacts, OtherPayer, OtherRegisterNumber}

        Public Shared ReadOnly Property Count As Integer
            Get
                Return m_All.Count
            End Get
        End Property

        ''' <summary>
        ''' Indexes follow the list order, not Number: Item(0) is AnimalName (10) and Item(40) is
        ''' OtherRegisterNumber (50). An index outside 0 to Count - 1 throws from the List indexer.
        ''' </summary>
        Public Shared ReadOnly Property Item(pIndex As Integer) As MergeCode
            Get
                Return m_All(pIndex)
            End Get
        End Property

        Public Shared Function GetMergeCodes() As IList(Of MergeCode)
            ' Callers get a read-only wrapper over the shared list, so they cannot add or remove
            ' fields.
            Return m_All.AsReadOnly()
        End Function

        ''' <summary>Stored RTF to editable RTF: every \{number\} becomes \{caption\}.</summary>
        Public Shared Function ChangeMergeCodesToMergeCodeNames(pRtf As String) As String
            If String.IsNullOrEmpty(pRtf) Then Return pRtf
            ' Cleaning comes first because an editor may split a stored field with formatting, for
            ' example \{2\b 3\}. Only after CleanDocument turns that into \{23\} can the Replace
            ' below find it.
            Dim text = MergeFieldsCleaner.CleanDocument(pRtf, "\{", "\}")
            For Each code In m_All
                text = text.Replace(code.Id, code.NameCode)
            Next
            Return text
        End Function

        ''' <summary>Edited RTF to stored RTF: every \{caption\} becomes \{number\}.</summary>
        Public Shared Function ChangeMergeCodeNamesToMergeCodes(pRtf As String) As String
            If String.IsNullOrEmpty(pRtf) Then Return pRtf
            ' Same cleaning as the other direction, so a caption the user formatted partway
            ' through still matches NameCode. Replace is ordinal and case-sensitive, so a caption
            ' whose letters the user changed stays as text.
            Dim text = MergeFieldsCleaner.CleanDocument(pRtf, "\{", "\}")
            For Each code In m_All
                text = text.Replace(code.NameCode, code.Id)
            Next
            Return text
        End Function

    End Class

    ''' <summary>Prepares RTF for merging.</summary>
    Public NotInheritable Class MergeFieldsCleaner

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Matches a control word: a backslash, letters, an optional signed number and at most one
        ''' delimiting space. For example, \cf1 followed by a space is matched whole, which removes
        ''' exactly one of the two spaces in \cf1  name.
        ''' </summary>
        Private Shared ReadOnly ControlWord As New Regex("\\[a-zA-Z]+-?\d* ?", RegexOptions.Compiled)

        ''' <summary>
        ''' Removes the formatting an editor leaves inside merge fields, so that "\{Animal\cf1  name\}" reads "\{Animal name\}".
        ''' A field is the text from pStart to the next pEnd on the same paragraph; control words and group braces inside it go.
        ''' </summary>
        Public Shared Function CleanDocument(pDocument As String, pStart As String, pEnd As String) As String
            If String.IsNullOrEmpty(pDocument) Then Return pDocument
            Dim sb As New StringBuilder(pDocument.Length)
            Dim pos = 0
            Do
                Dim s = pDocument.IndexOf(pStart, pos, StringComparison.Ordinal)
                If s < 0 Then Exit Do
                Dim e = pDocument.IndexOf(pEnd, s + pStart.Length, StringComparison.Ordinal)
                If e < 0 Then Exit Do
                Dim inner = pDocument.Substring(s + pStart.Length, e - s - pStart.Length)
                Dim nextStart = inner.IndexOf(pStart, StringComparison.Ordinal)
                ' A candidate holding another pStart, or any \par (which also covers longer words
                ' such as \pard), is not treated as a field. Text is copied up to the inner start,
                ' or up to the pEnd, and scanning resumes there. That lets the inner start be
                ' tried as a field of its own.
                If nextStart >= 0 OrElse inner.Contains("\par") Then
                    Dim upTo = s + pStart.Length + If(nextStart >= 0, nextStart, inner.Length)
                    sb.Append(pDocument, pos, upTo - pos)
                    pos = upTo
                    Continue Do
                End If
                ' The text before the field is kept verbatim. Only the part between pStart and
                ' pEnd is rebuilt, and pos jumps past pEnd.
                sb.Append(pDocument, pos, s - pos).Append(pStart).Append(CleanField(inner)).Append(pEnd)
                pos = e + pEnd.Length
            Loop
            sb.Append(pDocument, pos, pDocument.Length - pos)
            Return sb.ToString()
        End Function

        Private Shared Function CleanField(pInner As String) As String
            Dim sb As New StringBuilder
            Dim i = 0
            Dim plain = pInner
            Do While i < plain.Length
                Dim c = plain(i)
                ' Escaped backslashes and braces are literal text in the caption, so both
                ' characters are kept.
                If c = "\"c AndAlso i + 1 < plain.Length AndAlso "\{}".IndexOf(plain(i + 1)) >= 0 Then
                    sb.Append(c).Append(plain(i + 1))
                    i += 2
                ElseIf c = "\"c AndAlso i + 1 < plain.Length AndAlso (plain(i + 1) = "'"c OrElse plain(i + 1) = "u"c AndAlso i + 2 < plain.Length AndAlso (Char.IsDigit(plain(i + 2)) OrElse plain(i + 2) = "-"c)) Then
                    Dim m = Regex.Match(plain.Substring(i), "^\\('[0-9a-fA-F]{2}|u-?\d+\??)")
                    sb.Append(m.Value)
                    i += Math.Max(m.Length, 1)
                ElseIf c = "\"c Then
                    Dim m = ControlWord.Match(plain, i)
                    ' Match(plain, i) may find a control word later in the string, so the match is
                    ' used only when it starts at this backslash. Otherwise just the backslash
                    ' goes, and the next character is handled on the next pass (\~ leaves ~).
                    If m.Success AndAlso m.Index = i Then i += m.Length Else i += 1
                ElseIf c = "{"c OrElse c = "}"c OrElse c = ControlChars.Cr OrElse c = ControlChars.Lf Then
                    i += 1
                Else
                    sb.Append(c)
                    i += 1
                End If
            Loop
            Return sb.ToString()
        End Function

        ''' <summary>Plain text as RTF text: \, { and } escaped, line breaks as \line, other than ASCII as \uN?.</summary>
        Public Shared Function GetRtfString(pText As String) As String
            ' Nothing gives an empty string, so NameCode never holds the text Nothing.
            If pText Is Nothing Then Return String.Empty
            Dim sb As New StringBuilder(pText.Length)
            Dim i = 0
            Do While i < pText.Length
                Dim c = pText(i)
                Select Case c
                    Case "\"c : sb.Append("\\")
                    Case "{"c : sb.Append("\{")
                    Case "}"c : sb.Append("\}")
                    Case ControlChars.Cr
                        ' A CR LF pair becomes a single \line, not two. The trailing space ends
                        ' the control word so that following letters are not read as part of it.
                        If i + 1 < pText.Length AndAlso pText(i + 1) = ControlChars.Lf Then i += 1
                        sb.Append("\line ")
                    Case ControlChars.Lf : sb.Append("\line ")
                    Case ControlChars.Tab : sb.Append("\tab ")
                    Case Else
                        If AscW(c) < 128 Then
                            sb.Append(c)
                        Else
                            sb.Append("\u").Append(CShort(AscW(c) - If(AscW(c) > 32767, 65536, 0)).ToString()).Append("?"c)
                        End If
                End Select
                i += 1
            Loop
            Return sb.ToString()
        End Function

    End Class

End Namespace

Namespace Torritix.Common.DevTypes

    ''' <summary>The merge fields a Norwegian cash sale receipt must carry (their numbers; see MergeCodes).</summary>
    Public NotInheritable Class ProtectedMergeCodesSale
        Private Sub New()
        End Sub
        ''' <summary>
        ''' These are strings of the same numbers as the MergeCodes fields; for example, "23" is
        ''' MergeCodes.ReportTitle.Number. Matching them against a MergeCode therefore means
        ''' comparing with Number.ToString() or the digits inside Id, not with the integer.
        ''' </summary>
        Public Const ReportTitle As String = "23"
        Public Const ClinicName As String = "26"
        Public Const OrganizationNumber As String = "35"
        Public Const ClinicAddress As String = "27"
        Public Const ClinicContactInfo As String = "28"
        Public Const ReportNumber As String = "24"
        Public Const ReportAccountingDate As String = "25"
    End Class

End Namespace
