' Extends the LINQ to SQL entity for one medicine line on a journal with save hooks, validation
' and many read-only display strings, and holds the generated column, association and
' change-notification code in a second partial block. OnSaving fills dates, users and, for country
' code "dk", the last treatment date, and stores the change action in mChangeAction; OnSaved reads
' that value to add, update or remove medicine charges through MedicineService, so the two must
' run in that order for the same save. The display properties combine stored columns with the
' related journal, visit, animal, prescription and admin rows, and localise text through
' StringsRes, GlossaryRes, CommonResources and Translations. Two properties open their own
' TorriTixDataContext to query medicine tables on every read. The generated setters raise
' PropertyChanging and PropertyChanged around each real change and keep foreign-key columns and
' association references in step.
Imports Torritix.Utility
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Text.RegularExpressions
Imports Torritix.Common.Bll
Imports Torritix.Common
Imports Torritix.Common.Resources
Imports Torritix.Security

Partial Public Class tbl_JournalMedicine
    Inherits EntityBase
    Implements ILinqToSqlValidate


    ''' <summary>
    ''' Change kind written by OnSaving and read by OnSaved. It stays None until a save begins; with
    ''' None, OnSaved's Select matches no branch and no charge call is made.
    ''' </summary>
    Dim mChangeAction As ChangeAction = ChangeAction.None
    ''' <summary>
    ''' These three values are not mapped to columns, so they live only on this in-memory instance
    ''' and must be set before the save. OnSaved passes them to MedicineService for insert and
    ''' update; when nothing set them, the defaults passed are Nothing, an empty macro name and bill
    ''' ID -1.
    ''' </summary>
    Public Property AppliedDiscount As Nullable(Of Decimal)
    Public Property MacroName As String = ""
    Public Property BillID As Integer = -1

    ''' <summary>
    ''' Gives EntityBase the identity key. col_ID is generated by the database and only becomes
    ''' nonzero after an insert, when AutoSync copies it back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Runs after the row is written, so col_ID already holds the new identity when the charge
    ''' calls receive it. The branch is chosen by the mChangeAction value that OnSaving stored for
    ''' this save.
    ''' </summary>
    Public Overrides Sub OnSaved()
        MyBase.OnSaved()

        'only repopulate if not added from HospitaliseMedication see [HospitaliseMedicineWorklist]
        If Not Me.tbl_HospitaliseMedicineWorklists.Any Then

            ' Charges are handled only for rows stored with col_IsPrescription 0. Any other value,
            ' including values other than 1, skips billing completely.
            If Me.col_IsPrescription = 0 Then

                ' Each branch calls exactly one MedicineService method; a change action other than
                ' insert, update or delete calls none.
                Select Case mChangeAction
                    Case ChangeAction.Insert
                        ' Insert passes the new identity plus the transient discount, macro name
                        ' and bill ID.
                        MedicineService.Instance.AddMedicineCharges(col_ID, AppliedDiscount, MacroName, BillID)
                    Case ChangeAction.Update
                        ' Update passes the same four values, so a caller that changes the
                        ' discount or bill must set them again on the instance before saving.
                        MedicineService.Instance.UpdateMedicineCharges(col_ID, AppliedDiscount, MacroName, BillID)
                    Case ChangeAction.Delete
                        ' Removal needs only the ID; the discount, macro and bill values play no
                        ' part here.
                        MedicineService.Instance.RemoveMedicineCharges(col_ID)
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called before the write. Besides filling defaults it records the change action for OnSaved.
    ''' A delete passes through the Select untouched, but the journal touch at the end still runs
    ''' for it.
    ''' </summary>
    Public Overrides Sub OnSaving(pChangeAction As ChangeAction)
        MyBase.OnSaving(pChangeAction)

        ' Stored before any branch so that OnSaved, which runs later in the same save, sees the
        ' action even when the branches below return nothing.
        mChangeAction = pChangeAction

        ' Insert fills dates, users and the last treatment date; update only recomputes the last
        ' treatment date.
        Select Case pChangeAction
            Case ChangeAction.Insert

                If Me.tbl_Journal IsNot Nothing Then

                    ' Dates and the responsible user are copied only when both the journal and its
                    ' visit are loaded or assigned; otherwise col_Date and col_ResponsibleUserID
                    ' keep whatever the caller set.
                    If Me.tbl_Journal IsNot Nothing AndAlso Me.tbl_Journal.tbl_Visit IsNot Nothing Then
                        ' col_IsPrescription is an Integer used as a Boolean here, so any nonzero
                        ' value takes the prescription path and stamps the current local time as
                        ' the line date.
                        If Me.col_IsPrescription Then
                            Me.col_Date = Now()
                        Else
                            ' Non-prescription lines take the visit's date instead of the entry
                            ' time.
                            Me.col_Date = Me.tbl_Journal.tbl_Visit.col_Date
                            Me.tbl_ResponsibleUser = Me.tbl_Journal.tbl_Visit.tbl_User
                        End If
                        ' Assignment goes through the tbl_User1 setter, which also writes
                        ' col_ResponsibleUserID from the user's col_ID. This line runs for both
                        ' branches, so every insert with a loaded visit takes the visit's user.
                        Me.tbl_ResponsibleUser = Me.tbl_Journal.tbl_Visit.tbl_User
                    End If
                End If
                ' col_RDate is stamped with the local time on every insert and never on update.
                Me.col_RDate = Now()

                ' Both user columns default to the current user only while they are still 0. If
                ' tbl_User was loaded or assigned and the value differs, the col_UserID setter
                ' throws ForeignKeyReferenceAlreadyHasValueException.
                If Me.col_UserID = 0 Then Me.col_UserID = User.UserId
                ' col_CreatedByID has no association guard, so this default always applies when
                ' the column is 0.
                If Me.col_CreatedByID = 0 Then Me.col_CreatedByID = User.UserId

                If Me.tbl_Journal IsNot Nothing Then
                    ' The last treatment date is derived only when the enterprise country code is
                    ' exactly "dk", a case-sensitive comparison. The parse path requires the
                    ' journal's col_Date to hold a value.
                    If AppConfig.Settings.Enterprise.CountryCode = "dk" Then
                        Dim numberOfDays As Integer = 0
                        ' Example: col_NumberOfDays1 "5" gives the journal date plus 5 days. Text
                        ' such as "5-7", an empty string or Nothing fails TryParse, and the
                        ' journal date itself is used instead.
                        If Integer.TryParse(col_NumberOfDays1, numberOfDays) Then
                            'only add datetime if new journal date is default
                            col_LastTreatmentDate = Me.tbl_Journal.col_Date.Value.AddDays(numberOfDays)
                        Else
                            col_LastTreatmentDate = Me.tbl_Journal.col_Date
                        End If
                    End If
                End If

            ' Update repeats the insert-time derivation, so edits to the day count or to the
            ' journal date move col_LastTreatmentDate too. Dates, users and col_RDate are left
            ' alone on update.
            Case ChangeAction.Update
                If Me.tbl_Journal IsNot Nothing Then
                    If AppConfig.Settings.Enterprise.CountryCode = "dk" Then
                        Dim numberOfDays As Integer = 0
                        ' Same parse rule as on insert: a negative number such as "-2" parses and
                        ' moves the date backwards by two days.
                        If Integer.TryParse(col_NumberOfDays1, numberOfDays) Then
                            'only add datetime if new journal date is default
                            col_LastTreatmentDate = Me.tbl_Journal.col_Date.Value.AddDays(numberOfDays)
                        Else
                            col_LastTreatmentDate = Me.tbl_Journal.col_Date
                        End If
                    End If
                End If
        End Select

        ' Every save of a line, delete included, stamps the parent journal's update time and user,
        ' so the journal is marked changed together with its line.
        If Me.tbl_Journal IsNot Nothing Then
            Me.tbl_Journal.col_UDate = Now()
            Me.tbl_Journal.col_UserID = User.UserId
        End If
    End Sub

    ''' <summary>
    ''' Only the immediate base type is checked, and only by its simple name, so a type two levels
    ''' below ChangeTracker returns False and any class named ChangeTracker in another namespace
    ''' counts. A Nothing argument raises NullReferenceException at GetType.
    ''' </summary>
    Public Shared Function IsChangeTracker(value As Object) As Boolean
        Dim type As Type = value.[GetType]()
        Dim baseType As Type = type.BaseType
        If baseType.Name = "ChangeTracker" Then
            Return True
        End If
        Return False
    End Function


    Public ReadOnly Property IsHandedOutToCustomer As Boolean
        Get
            ' True only when the administrated-by enum ID is exactly 624; an unset ID counts as
            ' False.
            If Me.col_AdministratedByEnumID.HasValue AndAlso Me.col_AdministratedByEnumID.Value = 624 Then
                Return True
            End If
            Return False
        End Get
    End Property

    Public ReadOnly Property col_ReitLocalized As String
        Get
            ' The resource key is built from the stored number: col_Reit 2 looks up
            ' "PrescriptionReit2" in the common strings. An unset value gives an empty string
            ' without a lookup.
            If col_Reit.HasValue Then
                Return CommonResources.StringsRes.GetString("PrescriptionReit" & col_Reit.Value)
            Else
                Return String.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' Builds one line of patient text from pieces that each end in ". ", in this order: name,
    ''' preparation and strength for pack identity "660000"; the dosage from GenerateDosageStringSV;
    ''' the comment; the lifetime withdrawal text; then the total amount for pack identities
    ''' "670000" and "660000", or otherwise only for licensed lines.
    ''' </summary>
    Public ReadOnly Property col_PatientInstructionsSV As String
        Get
            Dim patientInstructions As String = String.Empty

            ' Name part example: name N, preparation "tablett", strength 5.00000 with unit "mg"
            ' gives "N tablett 5 mg. ". The G29 format drops the trailing zeros of the
            ' Decimal(18,5) value.
            If Not String.IsNullOrEmpty(col_NPLPackIdentity) AndAlso col_NPLPackIdentity.Equals("660000") Then
                patientInstructions = col_MedicineName

                If Not String.IsNullOrEmpty(col_MedicinePreparation) Then
                    patientInstructions = patientInstructions & " " & col_MedicinePreparation
                End If

                ' Strength is added only when both the number and its unit are present; a strength
                ' without a unit is left out entirely.
                If col_MedicineStrength.HasValue AndAlso Not String.IsNullOrEmpty(col_MedicineStrengthUnit) Then
                    patientInstructions = patientInstructions & " " & col_MedicineStrength.Value.ToString("G29") & " " & col_MedicineStrengthUnit
                End If

                patientInstructions = patientInstructions & ". "
            End If

            ' The same dosage phrase feeds the readable journal text and col_DosageText, so a
            ' change to GenerateDosageStringSV alters all three outputs.
            Dim usageInstructions As String = GenerateDosageStringSV()
            If Not String.IsNullOrEmpty(usageInstructions) Then
                patientInstructions = patientInstructions & usageInstructions & ". "
            End If

            If Not String.IsNullOrEmpty(col_Comment) Then
                ' Line breaks in the comment become spaces so the instruction stays on one line.
                ' Only CR LF pairs are replaced; a lone CR or LF remains.
                Dim customComment = col_Comment.Trim().Replace(vbCrLf, " ")
                patientInstructions = patientInstructions & customComment & ". "
            End If

            ' A Nothing lifetime flag counts as False, so the sentence is added only when the flag
            ' is explicitly True.
            If col_IsWithdrawalPeriodLifetime.HasValue AndAlso col_IsWithdrawalPeriodLifetime.Value Then
                patientInstructions = patientInstructions & StringsRes.PrescriptionWithdrawalPeriodLifetimeERecept & ". "
            End If

            ' Total amount example: 100.00 ml with content amount 5 and 2.0 packages gives "5x100
            ' ml (2). ". Licensed lines with any other pack identity get the same text prefixed by
            ' the PrescriptionTotalAmount resource.
            If Not String.IsNullOrEmpty(col_NPLPackIdentity) AndAlso (col_NPLPackIdentity.Equals("670000") OrElse col_NPLPackIdentity.Equals("660000")) Then
                ' Both the amount and its unit must be present; otherwise no quantity sentence is
                ' added at all, whatever the package columns hold.
                If Not String.IsNullOrEmpty(col_TotalAmountUnit) AndAlso col_TotalAmount.HasValue Then

                    Dim TotalAmount As String = col_TotalAmount.Value.ToString("G29") & " " & col_TotalAmountUnit

                    If col_PackageContentAmount.HasValue Then
                        TotalAmount = col_PackageContentAmount.ToString() & "x" & TotalAmount
                    End If

                    If col_NumberOfPackages.HasValue Then
                        ' Convert.ToInt32 rounds half to even, so 2.5 packages show as "(2)" and
                        ' 3.5 as "(4)".
                        TotalAmount = TotalAmount & " (" & Convert.ToInt32(col_NumberOfPackages.Value).ToString() & ")"
                    End If

                    patientInstructions = patientInstructions & TotalAmount & ". "
                End If
            ElseIf col_IsLicensed Then
                If Not String.IsNullOrEmpty(col_TotalAmountUnit) AndAlso col_TotalAmount.HasValue Then

                    Dim TotalAmount As String = col_TotalAmount.Value.ToString("G29") & " " & col_TotalAmountUnit

                    If col_PackageContentAmount.HasValue Then
                        TotalAmount = col_PackageContentAmount.ToString() & "x" & TotalAmount
                    End If

                    If col_NumberOfPackages.HasValue Then
                        TotalAmount = TotalAmount & " (" & Convert.ToInt32(col_NumberOfPackages.Value).ToString() & ")"
                    End If

                    patientInstructions = patientInstructions & StringsRes.PrescriptionTotalAmount & TotalAmount & ". "
                End If
            End If

            'if started with a "." remove it 
            If patientInstructions.StartsWith(".") Then
                ' The pattern "." matches any single character and Replace with count 1 removes
                ' only the first match; because the text is known to start with ".", that first
                ' character is the dot. Example: ". Ta 2 st" becomes " Ta 2 st", keeping the
                ' leading space.
                Dim reg1 As Regex = New Regex(".")
                patientInstructions = reg1.Replace(patientInstructions, "", 1)
            End If

            ' May be an empty string when no piece applied.
            Return patientInstructions
        End Get
    End Property

    ''' <summary>
    ''' Dosage text for the readable journal: the dosage phrase, then the comment after ". " and a
    ''' carriage return, then the package text from col_No after ". ".
    ''' </summary>
    Public ReadOnly Property col_DosageTextForReadableJournalSV As String
        Get
            ' When the dosage phrase is empty and a comment exists, the text starts with ". "
            ' followed by a carriage return, which the final step trims to a leading space.
            Dim dosageInstructions As String = GenerateDosageStringSV()

            'if present, add comment to end of string
            If Not String.IsNullOrEmpty(Me.col_Comment) Then dosageInstructions = dosageInstructions & ". " & vbCr & Me.col_Comment

            'add no to end of string
            If Not String.IsNullOrEmpty(Me.col_No) Then dosageInstructions = dosageInstructions & ". " & Me.col_No

            'if started with a "." remove it 
            If dosageInstructions.StartsWith(".") Then
                ' Removes exactly one leading character, the dot; the space that followed it
                ' stays.
                Dim reg1 As Regex = New Regex(".")
                dosageInstructions = reg1.Replace(dosageInstructions, "", 1)
            End If

            Return dosageInstructions

        End Get
    End Property

    ''' <summary>
    ''' Builds the dosage phrase in up to three stages. Stage 1 needs col_Dosage1; stage 2 needs
    ''' both col_Dosage1 and col_Dosage2; stage 3 is only looked at inside stage 2, so col_Dosage3
    ''' alone is ignored. Each stage is amount, unit, interval text and duration, then the
    ''' lowercased admin text, and stages are joined by ", " plus the PrescriptionThereafter
    ''' resource.
    ''' </summary>
    Private Function GenerateDosageStringSV() As String

        ' Starts empty, so with no dosage and no admin text the caller receives an empty string.
        Dim dosageInstructions As String = String.Empty

        If Me.col_Dosage1.HasValue Then

            ' Decimal to string to Double and back drops the trailing zeros of the stored
            ' Decimal(18,5): 2.50000 becomes 2.5. Both conversions use the current culture, so the
            ' decimal separator round-trips.
            dosageInstructions = dosageInstructions & Convert.ToDouble(Me.col_Dosage1.Value.ToString()).ToString() & " " & Me.col_DosageUnit

            If Me.col_MedicineIntervalEnumID1.HasValue Then
                ' The interval wording comes from the enum table through
                ' TorriTixDataContext.GetEnumValue with the "MedicineInterval" category. The day
                ' count is added only when an interval is set, so a day count without an interval
                ' is never shown.
                dosageInstructions = dosageInstructions & " " & TorriTixDataContext.GetEnumValue(Me.col_MedicineIntervalEnumID1.Value, "MedicineInterval")

                If Not String.IsNullOrEmpty(Me.col_NumberOfDays1) Then
                    ' Day counts longer than five characters are treated as free text and appended
                    ' lowercased; shorter ones such as "7" are placed into the
                    ' PrescriptionForNumberOfDays format.
                    If Me.col_NumberOfDays1.Length > 5 Then
                        dosageInstructions = dosageInstructions & " " & Me.col_NumberOfDays1.ToLower()
                    Else
                        dosageInstructions = dosageInstructions & " " & String.Format(StringsRes.PrescriptionForNumberOfDays, Me.col_NumberOfDays1)
                    End If
                End If
            End If
        End If

        ' Runs whether or not stage 1 produced text, so with no col_Dosage1 the result is a
        ' leading space plus the lowercased admin text.
        If Not String.IsNullOrEmpty(Me.col_MedicineAdmin) Then
            dosageInstructions = dosageInstructions & " " & Me.col_MedicineAdmin.ToLower()
        End If

        ' Stage 2 requires stage 1; a second dose entered without a first one is never printed.
        If Me.col_Dosage1.HasValue AndAlso Me.col_Dosage2.HasValue Then

            dosageInstructions = dosageInstructions & ", " & StringsRes.PrescriptionThereafter

            ' Later stages print col_MedicinePreparation after the amount, not col_DosageUnit.
            dosageInstructions = dosageInstructions & " " & Convert.ToDouble(Me.col_Dosage2.Value.ToString()).ToString() & " " & Me.col_MedicinePreparation

            ' Interval and day-count rules for stage 2 match stage 1, using the columns numbered
            ' 2.
            If Me.col_MedicineIntervalEnumID2.HasValue Then
                dosageInstructions = dosageInstructions & " " & TorriTixDataContext.GetEnumValue(Me.col_MedicineIntervalEnumID2.Value, "MedicineInterval")

                If Not String.IsNullOrEmpty(Me.col_NumberOfDays2) Then
                    If Me.col_NumberOfDays2.Length > 5 Then
                        dosageInstructions = dosageInstructions & " " & Me.col_NumberOfDays2.ToLower()
                    Else
                        dosageInstructions = dosageInstructions & " " & String.Format(StringsRes.PrescriptionForNumberOfDays, Me.col_NumberOfDays2)
                    End If
                End If
            End If

            ' The admin text is repeated after every stage, so a three-stage phrase contains it
            ' three times.
            If Not String.IsNullOrEmpty(Me.col_MedicineAdmin) Then
                dosageInstructions = dosageInstructions & " " & Me.col_MedicineAdmin.ToLower()
            End If

            ' Stage 3 mirrors stage 2 with the interval and day columns numbered 3.
            If Me.col_Dosage3.HasValue Then
                dosageInstructions = dosageInstructions & ", " & StringsRes.PrescriptionThereafter
                dosageInstructions = dosageInstructions & " " & Convert.ToDouble(Me.col_Dosage3.Value.ToString()).ToString() & " " & Me.col_MedicinePreparation
                If Me.col_MedicineIntervalEnumID3.HasValue Then
                    dosageInstructions = dosageInstructions & " " & TorriTixDataContext.GetEnumValue(Me.col_MedicineIntervalEnumID3.Value, "MedicineInterval")
                    If Not String.IsNullOrEmpty(Me.col_NumberOfDays3) Then
                        If Me.col_NumberOfDays3.Length > 5 Then
                            dosageInstructions = dosageInstructions & " " & Me.col_NumberOfDays3.ToLower()
                        Else
                            dosageInstructions = dosageInstructions & " " & String.Format(StringsRes.PrescriptionForNumberOfDays, Me.col_NumberOfDays3)
                        End If
                    End If
                End If
                If Not String.IsNullOrEmpty(Me.col_MedicineAdmin) Then
                    dosageInstructions = dosageInstructions & " " & Me.col_MedicineAdmin.ToLower()
                End If
            End If
        End If

        ' Not trimmed: callers receive any leading space left by an empty stage 1.
        Return dosageInstructions

    End Function

    Public ReadOnly Property col_ExpeditionInterval As String
        Get
            ' Text is built only when both a span and a numeric unit code exist: code 0 appends
            ' the Days resource, 1 Weeks, 2 Months, and any other number gives the span alone.
            ' Example: span 3 with col_ExpInterval "1" gives "3 " plus the Weeks text.
            If col_ExpIntervalTimeSpan.HasValue Then
                If IsNumeric(col_ExpInterval) Then
                    ' CInt rounds a fractional numeric string to the nearest integer before
                    ' matching, so "1.6" selects the months case.
                    Select Case CInt(col_ExpInterval)
                        Case 0
                            Return col_ExpIntervalTimeSpan.Value.ToString() & " " & StringsRes.Days
                        Case 1
                            Return col_ExpIntervalTimeSpan.Value.ToString() & " " & StringsRes.Weeks
                        Case 2
                            Return col_ExpIntervalTimeSpan.Value.ToString() & " " & StringsRes.Months
                        Case Else
                            Return col_ExpIntervalTimeSpan.Value.ToString()
                    End Select
                End If

            End If
            ' With no span, or a non-numeric col_ExpInterval, the raw column value is returned,
            ' possibly Nothing.
            Return col_ExpInterval
        End Get
    End Property

    Public ReadOnly Property col_ToAnimalInfoSwe As String
        Get
            ' Needs tbl_Journal and its tbl_Animal loaded; no null checks are made. Produces the
            ' GlossaryRes._To text, the lowercased translated species name and the animal's name,
            ' separated by spaces.
            Return GlossaryRes._To & " " & Translations.Instance.Species.GetValue(Me.tbl_Journal.tbl_Animal.col_AnimalSpeciesID).ToLower & " " & Me.tbl_Journal.tbl_Animal.col_Name
        End Get
    End Property


    Public ReadOnly Property col_TotalPackagesDisplayed_SV As String
        Get
            ' Starts from col_No unchanged, so a blank or whitespace col_No is returned as it is,
            ' even Nothing.
            Dim sTotalPackagesDisplay = col_No

            If Not String.IsNullOrWhiteSpace(col_No) Then
                ' Math.Round on Decimal rounds half to even: 2.5 becomes 2 and counts as more than
                ' one, 1.5 becomes 2 as well, and 1.4 becomes 1, which falls to the plain
                ' lowercased col_No.
                If col_NumberOfPackages.HasValue AndAlso Math.Round(col_NumberOfPackages.Value) > 1 Then
                    Dim MedicineTotalAmount As String = String.Empty
                    If col_TotalAmount.HasValue Then
                        ' The "0.##" format keeps at most two decimals and drops trailing zeros:
                        ' 100.00 prints as "100", 2.5 as "2.5".
                        MedicineTotalAmount = col_TotalAmount.Value.ToString("0.##") & " " & col_TotalAmountUnit
                    End If

                    ' Example without a brand identity: total 100.00 ml, content amount 5 and 3
                    ' packages give "(5 x 100 ml) x 3". Without a content amount the lowercased
                    ' col_No replaces the amount text; a content amount without a total gives "(5)
                    ' x 3".
                    If String.IsNullOrEmpty(col_MedicineBrandIdentity) Then
                        If col_PackageContentAmount.HasValue Then
                            If Not String.IsNullOrEmpty(MedicineTotalAmount) Then
                                MedicineTotalAmount = col_PackageContentAmount.Value.ToString() & " x " & MedicineTotalAmount
                            Else
                                MedicineTotalAmount = col_PackageContentAmount.Value.ToString()
                            End If
                        Else
                            MedicineTotalAmount = col_No.ToLower()
                        End If

                        sTotalPackagesDisplay = "(" & MedicineTotalAmount.ToLower() & ") x " & Math.Round(col_NumberOfPackages.Value).ToString()
                    Else

                        ' Lines with a brand identity skip the amount text and show the lowercased
                        ' package text with the count, e.g. "(tablett 30 st) x 3".
                        sTotalPackagesDisplay = "(" & col_No.ToLower() & ") x " & Math.Round(col_NumberOfPackages.Value).ToString()

                    End If

                Else
                    ' Counts of one or less, or no count at all, show only the lowercased package
                    ' text.
                    sTotalPackagesDisplay = col_No.ToLower()
                End If
            End If

            Return sTotalPackagesDisplay
        End Get
    End Property


    Public ReadOnly Property col_WithdrawalsToStringSV As List(Of Tuple(Of String, String, String, String, String))
        Get
            ' Always returns a list of exactly one five-column row, or an empty list when the
            ' journal, animal or species row is missing.
            Dim withdrawalsList As New List(Of Tuple(Of String, String, String, String, String))

            If Me.tbl_Journal Is Nothing OrElse Me.tbl_Journal.tbl_Animal Is Nothing OrElse Me.tbl_Journal.tbl_Animal.tbl_AnimalSpecy Is Nothing Then
                Return withdrawalsList
            End If

            ' Species are identified by comparing the translated species name with GlossaryRes
            ' names, both lowercased; a name that matches none falls to Case Else and yields a row
            ' of dashes.
            Dim animalSpeciesName = Translations.Instance.Species.GetValue(Me.tbl_Journal.tbl_Animal.col_AnimalSpeciesID)


            ' "--" is the placeholder for every cell not filled below.
            Dim slaughter As String = "--"
            Dim priceCompetition As String = "--"
            Dim milkEgg As String = "--"

            ' Periods count only when set and not negative; -1 and Nothing both stay "--".
            If col_MedicineWithdrawalPeriodCompetition.HasValue AndAlso col_MedicineWithdrawalPeriodCompetition.Value > -1 Then priceCompetition = col_MedicineWithdrawalPeriodCompetition.Value.ToString()

            If col_MedicineWithdrawalPeriodSlaughtering.HasValue AndAlso col_MedicineWithdrawalPeriodSlaughtering.Value > -1 Then slaughter = col_MedicineWithdrawalPeriodSlaughtering.Value.ToString()

            If col_MedicineWithdrawalPeriodProducts.HasValue AndAlso col_MedicineWithdrawalPeriodProducts.Value > -1 Then milkEgg = col_MedicineWithdrawalPeriodProducts.Value.ToString()


            ' Select Case True takes the first Case whose condition is True, so the order of the
            ' categories decides the result if two glossary names ever coincide.
            Select Case True

                'Small Animal: dog/cat
                Case animalSpeciesName.ToLower.Equals(GlossaryRes.Dog.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Cat.ToLower())
                    ' Dog and cat fill only the fifth cell, the competition period.
                    withdrawalsList.Add(Tuple.Create(Of String, String, String, String, String)("--", "--", "--", "--", priceCompetition))

                'Horse
                Case animalSpeciesName.ToLower.Equals(GlossaryRes.Horse.ToLower())
                    ' Horse fills the third cell with the slaughter period and the fifth with the
                    ' competition period.
                    withdrawalsList.Add(Tuple.Create(Of String, String, String, String, String)("--", "--", slaughter, "--", priceCompetition))

                'Bird: bird,poultry,duck,hen,other poultry,ostrich
                Case animalSpeciesName.ToLower.Equals(GlossaryRes.Bird.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Poultry.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Duck.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Hen.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.OtherPoultry.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Ostrich.ToLower())
                    ' Bird kinds fill the third cell with slaughter and the fourth with the
                    ' products period.
                    withdrawalsList.Add(Tuple.Create(Of String, String, String, String, String)("--", "--", slaughter, milkEgg, "--"))

                Case animalSpeciesName.ToLower.Equals(GlossaryRes.Goat.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Donkey.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Cattle.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Sheep.ToLower())
                    ' Goat, donkey, cattle and sheep put the products period in the second cell
                    ' and slaughter in the third, unlike the bird row.
                    withdrawalsList.Add(Tuple.Create(Of String, String, String, String, String)("--", milkEgg, slaughter, "--", "--"))

                Case animalSpeciesName.ToLower.Equals(GlossaryRes.Pig.ToLower())
                    ' Pig fills only the third cell; reindeer, handled in the string variants,
                    ' falls to Case Else here.
                    withdrawalsList.Add(Tuple.Create(Of String, String, String, String, String)("--", "--", slaughter, "--", "--"))

                    'animal not included in the other categories
                Case Else
                    withdrawalsList.Add(Tuple.Create(Of String, String, String, String, String)("--", "--", "--", "--", "--"))
            End Select
            Return withdrawalsList
        End Get
    End Property

    Public ReadOnly Property col_WithdrawalsLifeTimeToStringSV As String
        Get
            Dim withdrawals As String = String.Empty
            ' Empty unless the lifetime flag is set and True; a Nothing flag counts as False.
            If Me.col_IsWithdrawalPeriodLifetime.HasValue AndAlso Me.col_IsWithdrawalPeriodLifetime.Value Then
                withdrawals = StringsRes.SlaughterLifetime
            End If

            Return withdrawals
        End Get
    End Property


    Public ReadOnly Property col_TotalPackagesDisplayed_NO As String
        Get
            Dim sTotalPackagesDisplay = String.Empty
            ' Example: 3 packages with col_No "Tablett 30 st" give "3 x [tablett 30 st]"; 1.4
            ' packages or none give "1 x [tablett 30 st]".
            If Not String.IsNullOrWhiteSpace(col_No) Then
                If col_NumberOfPackages.HasValue AndAlso Math.Round(col_NumberOfPackages.Value) > 1 Then
                    ' Math.Round and Convert.ToInt32 both round half to even, so 2.5 packages take
                    ' this branch and print as "2 x [...]".
                    sTotalPackagesDisplay = Convert.ToInt32(col_NumberOfPackages.Value).ToString() & " x [" & col_No.ToLower() & "]"
                Else
                    sTotalPackagesDisplay = "1 x [" & col_No.ToLower() & "]"
                End If
            Else
                If col_NumberOfPackages.HasValue Then
                    ' Without package text only the count is returned, e.g. 2.7 packages give "3";
                    ' no count gives "1".
                    sTotalPackagesDisplay = Convert.ToInt32(col_NumberOfPackages.Value).ToString()
                Else
                    sTotalPackagesDisplay = "1"
                End If
            End If
            Return sTotalPackagesDisplay
        End Get
    End Property

    Public ReadOnly Property col_TotalPackagesDisplayed_DK As String
        Get
            Dim sTotalPackagesDisplay = String.Empty
            If Not String.IsNullOrWhiteSpace(col_No) Then
                ' Unlike the _NO variant the count is compared unrounded, so 1.2 packages take
                ' this branch and print "1 x ..." after Convert.ToInt32.
                If col_NumberOfPackages.HasValue AndAlso col_NumberOfPackages.Value > 1 Then
                    sTotalPackagesDisplay = Convert.ToInt32(col_NumberOfPackages.Value).ToString() & " x " & col_No.ToLower()
                Else
                    sTotalPackagesDisplay = col_No.ToLower().Trim()
                    ' Splits text shaped like "count x size - unit". Example: "1 x 10 st -
                    ' blister" gives a "1", size "10 st", unit "blister", and returns "10 st
                    ' blister". Without a hyphen the pattern needs two spaces in a row between
                    ' size and unit.
                    Dim reg As New Regex("(?<a>\d+) x (?<size>.+) -? (?<unit>.+)")
                    Dim m As Match = reg.Match(sTotalPackagesDisplay)
                    Dim num = m.Groups("a").Value
                    Dim size = m.Groups("size").Value
                    Dim unit = m.Groups("unit").Value

                    ' Any other count, or no match at all (all groups empty), falls through to the
                    ' next return.
                    If num = "1" Then
                        Return String.Format("{0} {1}", size, unit)
                    End If

                    ' Example: "2 x 10 st - blister" becomes "2 x 10 st blister"; only the spaced
                    ' hyphen is removed.
                    Return sTotalPackagesDisplay.Replace(" - ", " ")
                End If
            Else
                If col_NumberOfPackages.HasValue Then
                    sTotalPackagesDisplay = Convert.ToInt32(col_NumberOfPackages.Value).ToString()
                Else
                    sTotalPackagesDisplay = "1"
                End If
            End If
            Return sTotalPackagesDisplay
        End Get
    End Property

    Public ReadOnly Property col_MedicineWithPackage As String
        Get
            ' Name N with col_No "Tablett 30 st" gives "N [tablett 30 st]"; a blank col_No returns
            ' the name alone.
            If Not String.IsNullOrWhiteSpace(col_No) Then
                Return col_MedicineName & " [" & col_No.ToLower() & "]"
            Else
                Return col_MedicineName
            End If
        End Get
    End Property

    ''' <summary>
    ''' Joins the withdrawal periods that apply to the animal's species into one line, rows
    ''' separated by ", ". Rows whose period is unset or negative carry an empty value and are
    ''' dropped, so a line with no periods yields an empty string.
    ''' </summary>
    Public Property col_WithdrawalsToStringSVPrescription As String
        Get
            ' Unit enum ID 622 maps to the Days resource and 623 to Hours; any other or unset ID
            ' gives an empty unit.
            Dim GetUnitText As Func(Of Integer?, String) = Function(pUnit)
                                                               Select Case pUnit
                                                                   Case 622
                                                                       Return StringsRes.Days
                                                                   Case 623
                                                                       Return StringsRes.Hours
                                                               End Select
                                                               Return String.Empty
                                                           End Function

            ' Without the journal, the animal or its species row there is no species to choose
            ' rows by, so an empty string is returned.
            If Me.tbl_Journal Is Nothing OrElse Me.tbl_Journal.tbl_Animal Is Nothing OrElse Me.tbl_Journal.tbl_Animal.tbl_AnimalSpecy Is Nothing Then
                Return String.Empty
            End If

            Dim animalSpeciesName As String = Translations.Instance.Species.GetValue(Me.tbl_Journal.tbl_Animal.col_AnimalSpeciesID)
            Dim slaughter As String = ""
            Dim priceCompetition As String = ""
            Dim milkEgg As String = ""

            Dim withdrawalsLSV As New List(Of Tuple(Of String, String, String))

            Dim unitSlaughterText As String = GetUnitText(col_MedicineWPSlaughteringUnitEnumID)
            Dim unitProductText As String = GetUnitText(col_MedicineWPProductsUnitEnumID)
            Dim unitCompetitionText As String = GetUnitText(col_MedicineWPCompetitionUnitEnumID)

            ' Here "" rather than "--" marks a missing period, because empty values are filtered
            ' out before joining.
            If col_MedicineWithdrawalPeriodCompetition.HasValue AndAlso col_MedicineWithdrawalPeriodCompetition.Value > -1 Then priceCompetition = col_MedicineWithdrawalPeriodCompetition.Value.ToString()
            If col_MedicineWithdrawalPeriodSlaughtering.HasValue AndAlso col_MedicineWithdrawalPeriodSlaughtering.Value > -1 Then slaughter = col_MedicineWithdrawalPeriodSlaughtering.Value.ToString()
            If col_MedicineWithdrawalPeriodProducts.HasValue AndAlso col_MedicineWithdrawalPeriodProducts.Value > -1 Then milkEgg = col_MedicineWithdrawalPeriodProducts.Value.ToString()

            Select Case True
                Case animalSpeciesName.ToLower.Equals(GlossaryRes.Dog.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Cat.ToLower())
                    ' Dog and cat get only the competition row.
                    withdrawalsLSV.Add(Tuple.Create(Of String, String, String)(StringsRes.MedicineWithdrawalCompetition, priceCompetition, unitCompetitionText))

                Case animalSpeciesName.ToLower.Equals(GlossaryRes.Horse.ToLower())
                    ' Horse gets slaughter then competition, in that order in the output.
                    withdrawalsLSV.Add(Tuple.Create(Of String, String, String)(StringsRes.MedicineWithdrawalSlaughter, slaughter, unitSlaughterText))
                    withdrawalsLSV.Add(Tuple.Create(Of String, String, String)(StringsRes.MedicineWithdrawalCompetition, priceCompetition, unitCompetitionText))

                Case animalSpeciesName.ToLower.Equals(GlossaryRes.Bird.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Poultry.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Duck.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Hen.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.OtherPoultry.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Ostrich.ToLower())
                    ' Bird kinds get slaughter then products.
                    withdrawalsLSV.Add(Tuple.Create(Of String, String, String)(StringsRes.MedicineWithdrawalSlaughter, slaughter, unitSlaughterText))
                    withdrawalsLSV.Add(Tuple.Create(Of String, String, String)(StringsRes.MedicineWithdrawalProducts, milkEgg, unitProductText))

                ' Goat, donkey, cattle and sheep get the same two rows as birds.
                Case animalSpeciesName.ToLower.Equals(GlossaryRes.Goat.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Donkey.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Cattle.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Sheep.ToLower())
                    withdrawalsLSV.Add(Tuple.Create(Of String, String, String)(StringsRes.MedicineWithdrawalSlaughter, slaughter, unitSlaughterText))
                    withdrawalsLSV.Add(Tuple.Create(Of String, String, String)(StringsRes.MedicineWithdrawalProducts, milkEgg, unitProductText))

                ' Pig and reindeer get only the slaughter row; a species matching no case produces
                ' no rows and so an empty string.
                Case animalSpeciesName.ToLower.Equals(GlossaryRes.Pig.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Reindeer.ToLower())
                    withdrawalsLSV.Add(Tuple.Create(Of String, String, String)(StringsRes.MedicineWithdrawalSlaughter, slaughter, unitSlaughterText))

            End Select

            ' Each kept row is label, value, a space and the unit, with no separator between label
            ' and value, then trimmed: a value "28" with no unit ends as the label followed by
            ' "28".
            Dim withdrawalIsSet = withdrawalsLSV.Where(Function(e) (Not String.IsNullOrEmpty(e.Item2))).Select(Function(e) String.Format("{0}{1} {2}", e.Item1, e.Item2, e.Item3).Trim()).ToList()
            Dim fullDrugWithDraw = String.Join(", ", withdrawalIsSet)

            Return fullDrugWithDraw
        End Get
        Set(value As String)
            'This exists for MVC
        End Set
    End Property

    ''' <summary>
    ''' Same per-species selection as the prescription variant, except that the lifetime flag
    ''' rewrites the slaughter value before rows are built.
    ''' </summary>
    Public Property col_WithdrawalsToStringSVMedicalRecord As String
        Get
            Dim GetUnitText As Func(Of Integer?, String) = Function(pUnit)
                                                               Select Case pUnit
                                                                   Case 622
                                                                       Return StringsRes.Days
                                                                   Case 623
                                                                       Return StringsRes.Hours
                                                               End Select
                                                               Return String.Empty
                                                           End Function

            ' Missing journal, animal or species row gives an empty string, as in the prescription
            ' variant.
            If Me.tbl_Journal Is Nothing OrElse Me.tbl_Journal.tbl_Animal Is Nothing OrElse Me.tbl_Journal.tbl_Animal.tbl_AnimalSpecy Is Nothing Then
                Return String.Empty
            End If

            Dim animalSpeciesName As String = Translations.Instance.Species.GetValue(Me.tbl_Journal.tbl_Animal.col_AnimalSpeciesID)
            Dim slaughter As String = ""
            Dim priceCompetition As String = ""
            Dim milkEgg As String = ""

            Dim withdrawalsLSV As New List(Of Tuple(Of String, String, String))

            Dim unitSlaughterText As String = GetUnitText(col_MedicineWPSlaughteringUnitEnumID)
            Dim unitProductText As String = GetUnitText(col_MedicineWPProductsUnitEnumID)
            Dim unitCompetitionText As String = GetUnitText(col_MedicineWPCompetitionUnitEnumID)

            If col_MedicineWithdrawalPeriodCompetition.HasValue AndAlso col_MedicineWithdrawalPeriodCompetition.Value > -1 Then priceCompetition = col_MedicineWithdrawalPeriodCompetition.Value.ToString()
            If col_MedicineWithdrawalPeriodSlaughtering.HasValue AndAlso col_MedicineWithdrawalPeriodSlaughtering.Value > -1 Then slaughter = col_MedicineWithdrawalPeriodSlaughtering.Value.ToString()
            If col_MedicineWithdrawalPeriodProducts.HasValue AndAlso col_MedicineWithdrawalPeriodProducts.Value > -1 Then milkEgg = col_MedicineWithdrawalPeriodProducts.Value.ToString()

            If col_IsWithdrawalPeriodLifetime.HasValue AndAlso col_IsWithdrawalPeriodLifetime.Value Then
                ' Example: slaughter 28 with unit Days gives the lifetime text followed by "(28 "
                ' plus the Days text and ")". The rewritten value is never empty, so species with
                ' a slaughter row always show it, even as "( )" after the lifetime text when no
                ' period is set.
                slaughter = StringsRes.PrescriptionWithdrawalPeriodLifetime & " (" & slaughter & " " & unitSlaughterText & ")"
                ' The unit is blanked so it is not printed a second time after the closing
                ' bracket.
                unitSlaughterText = ""
            End If

            Select Case True
                ' Rows per species match the prescription variant, so both strings list the same
                ' kinds in the same order.
                Case animalSpeciesName.ToLower.Equals(GlossaryRes.Dog.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Cat.ToLower())
                    withdrawalsLSV.Add(Tuple.Create(Of String, String, String)(StringsRes.MedicineWithdrawalCompetition, priceCompetition, unitCompetitionText))

                Case animalSpeciesName.ToLower.Equals(GlossaryRes.Horse.ToLower())
                    withdrawalsLSV.Add(Tuple.Create(Of String, String, String)(StringsRes.MedicineWithdrawalSlaughter, slaughter, unitSlaughterText))
                    withdrawalsLSV.Add(Tuple.Create(Of String, String, String)(StringsRes.MedicineWithdrawalCompetition, priceCompetition, unitCompetitionText))

                Case animalSpeciesName.ToLower.Equals(GlossaryRes.Bird.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Poultry.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Duck.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Hen.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.OtherPoultry.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Ostrich.ToLower())
                    withdrawalsLSV.Add(Tuple.Create(Of String, String, String)(StringsRes.MedicineWithdrawalSlaughter, slaughter, unitSlaughterText))
                    withdrawalsLSV.Add(Tuple.Create(Of String, String, String)(StringsRes.MedicineWithdrawalProducts, milkEgg, unitProductText))

                Case animalSpeciesName.ToLower.Equals(GlossaryRes.Goat.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Donkey.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Cattle.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Sheep.ToLower())
                    withdrawalsLSV.Add(Tuple.Create(Of String, String, String)(StringsRes.MedicineWithdrawalSlaughter, slaughter, unitSlaughterText))
                    withdrawalsLSV.Add(Tuple.Create(Of String, String, String)(StringsRes.MedicineWithdrawalProducts, milkEgg, unitProductText))

                Case animalSpeciesName.ToLower.Equals(GlossaryRes.Pig.ToLower()), animalSpeciesName.ToLower.Equals(GlossaryRes.Reindeer.ToLower())
                    withdrawalsLSV.Add(Tuple.Create(Of String, String, String)(StringsRes.MedicineWithdrawalSlaughter, slaughter, unitSlaughterText))

            End Select

            ' Rows with an empty value are dropped before joining with ", ".
            Dim withdrawalIsSet = withdrawalsLSV.Where(Function(e) (Not String.IsNullOrEmpty(e.Item2))).Select(Function(e) String.Format("{0}{1} {2}", e.Item1, e.Item2, e.Item3).Trim()).ToList()
            Dim fullDrugWithDraw = String.Join(", ", withdrawalIsSet)

            Return fullDrugWithDraw
        End Get
        Set(value As String)
            'This exists for MVC
        End Set
    End Property

    Public ReadOnly Property FullDiagnosisCode As String
        Get
            ' Delegates to the linked diagnosis; empty when no diagnosis row is loaded or
            ' assigned.
            If Me.tbl_JournalDiagnosi IsNot Nothing Then Return Me.tbl_JournalDiagnosi.FullDiagnosisCode
            Return ""
        End Get
    End Property

    Public ReadOnly Property IsPrescription As Boolean
        Get
            ' Only the exact value 1 counts.
            Return col_IsPrescription = 1
        End Get
    End Property

    Public ReadOnly Property col_InstructionsAndQuantity_SV As String
        Get
            Dim instructionsAndQuantity As String = ""
            ' Nothing instructions give an empty string even when a package count exists.
            If col_Instructions IsNot Nothing Then
                Dim totalNumberOfPackagesString As String = String.Empty

                If col_NumberOfPackages.HasValue Then
                    totalNumberOfPackagesString = col_NumberOfPackages.Value.ToString("0.##")
                    instructionsAndQuantity = col_Instructions & " x " & "(" & totalNumberOfPackagesString.ToLower & ")  "
                Else
                    instructionsAndQuantity = col_Instructions
                End If

            End If


            Return instructionsAndQuantity
        End Get

    End Property

    Public ReadOnly Property InstructionText As String
        Get
            Dim instructions As String = ""
            Dim animal As tbl_Animal = Nothing
            ' With no journal or no animal the line is treated as non-livestock.
            If Me.tbl_Journal IsNot Nothing Then
                animal = Me.tbl_Journal.tbl_Animal
            End If

            Dim isLiveStock As Boolean = False
            If animal IsNot Nothing Then
                isLiveStock = animal.IsLiveStock
            End If

            Dim doesForDosageOrInstruction As String = ""

            ' Prescriptions for livestock and all non-prescription lines use DosageTreatment;
            ' other prescriptions use col_Instructions.
            If Me.IsPrescription Then
                doesForDosageOrInstruction = If(isLiveStock, Me.DosageTreatment, Me.col_Instructions)
            Else
                doesForDosageOrInstruction = Me.DosageTreatment
            End If

            ' Admin text comes from the linked tbl_MedicineAdmin row, not from the
            ' col_MedicineAdmin column used by the SV texts.
            Dim medicineAdmin As String = If(Me.tbl_MedicineAdmin IsNot Nothing, Me.tbl_MedicineAdmin.col_MedicineAdmin, "")

            ' The admin text is appended after "; ", or used alone when the base text is blank; a
            ' blank admin text leaves the base unchanged.
            If Not String.IsNullOrWhiteSpace(medicineAdmin) Then
                If String.IsNullOrWhiteSpace(doesForDosageOrInstruction) Then
                    doesForDosageOrInstruction = medicineAdmin
                Else
                    doesForDosageOrInstruction = String.Format("{0}; {1}", doesForDosageOrInstruction, medicineAdmin)
                End If
            End If

            Return doesForDosageOrInstruction
        End Get
    End Property

    ''' <summary>
    ''' Builds a dosage sentence with fixed Danish wording rather than resource text. Example: dose
    ''' 2.456, unit "ml", DosePer "kg", 2 treatments a day for 5 days gives "2.46 ml per kg 2
    ''' gang(e) per dag i 5 dage".
    ''' </summary>
    Public ReadOnly Property DosageTreatment As String
        Get
            Dim num_of_days As Integer
            ' An unparsable or missing day count leaves num_of_days at 0, and an unset
            ' treatments-per-day value becomes 0.
            Integer.TryParse(col_NumberOfDays1, num_of_days)

            Dim number_of_treatments As Integer = col_TreatmentsPerDay.GetValueOrDefault()
            Dim unit = col_DosageUnit
            ' Math.Round on Decimal to two places rounds half to even; the number is printed with
            ' the current culture's decimal separator.
            Dim number As Decimal = Math.Round(col_Dosage1.GetValueOrDefault(), 2)

            'Jouranls might have been created without a dosePer-field 
            Dim pMunit = col_DosePer.EmptyIfNothing()
            If Not String.IsNullOrWhiteSpace(pMunit) Then
                ' Adds "per " unless the text already starts with it in any case, so "kg" becomes
                ' "per kg" and "Per kg" is kept as it is.
                If Not pMunit.ToLower().StartsWith("per") Then
                    pMunit = "per " & pMunit
                End If
            End If
            ' Trim removes the trailing space left when DosePer is empty, so unit "ml" stays "ml".
            unit = String.Format("{0} {1}", unit, pMunit).Trim()
            Dim result = String.Format("{0} {1}", number, unit)

            ' Later checks override earlier ones; cases matching none, such as 0 days or 1 day
            ' with 0 treatments, keep the plain amount-and-unit text.
            If num_of_days > 1 Then
                result = String.Format("{0} {1} {2} gang(e) per dag i {3} dage", number, unit, number_of_treatments, num_of_days)
            End If
            ' Example: 1 day with 3 treatments gives "2.46 ml 3 gange samme dag".
            If num_of_days = 1 AndAlso number_of_treatments > 1 Then
                result = String.Format("{0} {1} {2} gange samme dag", number, unit, number_of_treatments)
            End If
            ' Example: 1 day with 1 treatment gives "2.46 ml 1 gang".
            If num_of_days = 1 AndAlso number_of_treatments = 1 Then
                result = String.Format("{0} {1} 1 gang", number, unit)
            End If
            Return result
        End Get
    End Property

    Public ReadOnly Property col_Delivered As String
        Get
            Dim txt As String = String.Empty

            ' Nothing when no delivery route is recorded; an empty string is shown as the
            ' Cancelled glossary text; anything else is returned unchanged.
            If col_DeliveredVia IsNot Nothing Then
                If String.IsNullOrEmpty(col_DeliveredVia) Then
                    Return GlossaryRes.Cancelled
                Else
                    Return col_DeliveredVia
                End If
            End If
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Cancelled As Boolean
        Get
            ' True only for rows with a nonzero col_IsPrescription whose loaded or assigned
            ' prescription has status enum 813; an unset status counts as not cancelled.
            Dim isCancelled As Boolean = Me.col_IsPrescription <> 0 AndAlso Me.tbl_Prescription IsNot Nothing AndAlso Me.tbl_Prescription.col_PrescriptionStatusEnumID.HasValue AndAlso Me.tbl_Prescription.col_PrescriptionStatusEnumID.Value = 813
            If isCancelled Then
                Return True
            End If

            Return False
        End Get
    End Property

    Public ReadOnly Property col_VaccineOrOtherInfo As String
        Get
            ' An empty brand identity returns at once, before any database work.
            If String.IsNullOrEmpty(col_MedicineBrandIdentity) Then Return String.Empty

            ' Each read opens a new TorriTixDataContext and queries tbl_Medicines, so every access
            ' costs a database round trip and uses a context other than this entity's own.
            Using db As New TorriTixDataContext
                Dim medicineSelected = db.tbl_Medicines.FirstOrDefault(Function(m) m.col_MedicineBrandIdentity = Me.col_MedicineBrandIdentity)
                ' Empty string when no medicine matches or it has no vaccine info text; the first
                ' matching medicine wins, with no ordering.
                If medicineSelected IsNot Nothing AndAlso medicineSelected.tbl_MedicineVaccineInfo IsNot Nothing AndAlso medicineSelected.tbl_MedicineVaccineInfo.col_VaccineInfo IsNot Nothing Then Return medicineSelected.tbl_MedicineVaccineInfo.col_VaccineInfo
            End Using
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property col_StrengthWithUnit As String
        Get
            ' Lines with a brand identity return only the unit column, which may be Nothing.
            If Not String.IsNullOrWhiteSpace(col_MedicineBrandIdentity) Then
                Return col_MedicineStrengthUnit
            Else
                ' Without a brand identity: strength 5.00000 with unit "mg" gives "5 mg" through
                ' G29; with no unit the strength is printed without G29, so trailing zeros may
                ' show.
                If col_MedicineStrength Is Nothing Then Return ""
                If col_MedicineStrengthUnit Is Nothing Then Return col_MedicineStrength.Value.ToString()
                Return col_MedicineStrength.Value.ToString("G29") & " " & col_MedicineStrengthUnit
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same text as col_DosageTextForReadableJournalSV, with an earliest-request line appended
    ''' after CR LF when both request value and type are set.
    ''' </summary>
    Public ReadOnly Property col_DosageText As String
        Get
            'col_dosageText is only used for NPL-prescriptions, journalMedicine added via medicineRegistry

            Dim dosageInstructions As String = GenerateDosageStringSV()
            Dim requestValue As String = String.Empty

            'if present, add comment to end of string
            If Not String.IsNullOrEmpty(Me.col_Comment) Then dosageInstructions = dosageInstructions & ". " & vbCr & Me.col_Comment

            'add no to end of string
            If Not String.IsNullOrEmpty(Me.col_No) Then dosageInstructions = dosageInstructions & ". " & Me.col_No

            'jmed fits into a prescription which has "Tidigast Hämtning" of something
            If Me.col_LatestRequestValue.HasValue AndAlso Me.col_LatestRequestType.HasValue Then
                ' Types 1, 2 and 3 select days, months and years. Any other type leaves the value
                ' empty, but the formatted line is still added with nothing filled in.
                Select Case Me.col_LatestRequestType
                    Case 1
                        requestValue = col_LatestRequestValue.ToString() & " " & StringsRes.Days
                    Case 2
                        requestValue = col_LatestRequestValue.ToString() & " " & StringsRes.Months
                    Case 3
                        requestValue = col_LatestRequestValue.ToString() & " " & StringsRes.Years
                End Select
                ' Example: value 14 with type 1 fills PrescriptionEarliestRequest with "14 " plus
                ' the Days text.
                dosageInstructions = dosageInstructions & vbCrLf & String.Format(StringsRes.PrescriptionEarliestRequest, requestValue)
            End If

            'if started with a "." remove it 
            If dosageInstructions.StartsWith(".") Then
                ' The leading dot can only come from an empty dosage phrase followed by a comment
                ' or package text; removing it leaves a leading space.
                Dim reg1 As Regex = New Regex(".")
                dosageInstructions = reg1.Replace(dosageInstructions, "", 1)
            End If

            Return dosageInstructions
        End Get
    End Property

    Public ReadOnly Property col_EarliestRequestEPrescription As String
        Get
            ' Returns just the request value and unit, without the surrounding format; empty when
            ' either column is unset or the type is not 1, 2 or 3.
            Dim requestValue As String = String.Empty
            'jmed fits into a prescription which has "Tidigast Hämtning" of something
            If Me.col_LatestRequestValue.HasValue AndAlso Me.col_LatestRequestType.HasValue Then
                Select Case Me.col_LatestRequestType
                    Case 1
                        requestValue = col_LatestRequestValue.ToString() & " " & StringsRes.Days
                    Case 2
                        requestValue = col_LatestRequestValue.ToString() & " " & StringsRes.Months
                    Case 3
                        requestValue = col_LatestRequestValue.ToString() & " " & StringsRes.Years
                End Select
            End If

            Return requestValue
        End Get
    End Property

    Public ReadOnly Property col_MedicineTextDisplayed As String
        Get
            Dim txt As String = String.Empty
            ' Name and preparation separated by a space; a Nothing preparation leaves a trailing
            ' space.
            txt = col_MedicineName & " " & col_MedicinePreparation

            Return txt
        End Get
    End Property


    Public ReadOnly Property col_DosageTextDisplayed As String
        Get
            Dim RecommendedDosageFrom As String = String.Empty
            Dim RecommendedDosageTo As String = String.Empty
            Dim RecommendedInterval1 As String = String.Empty
            Dim RecommendedInterval2 As String = String.Empty

            If col_RecommendedDosageFrom.HasValue Then
                RecommendedDosageFrom = col_RecommendedDosageFrom.Value.ToString()
            End If

            If col_RecommendedDosageTo.HasValue Then
                RecommendedDosageTo = col_RecommendedDosageTo.Value.ToString()
            End If

            If col_RecommendedInterval1.HasValue Then
                RecommendedInterval1 = col_RecommendedInterval1.Value.ToString()
            End If

            If col_RecommendedInterval2.HasValue Then
                RecommendedInterval2 = col_RecommendedInterval2.Value.ToString()
            End If

            ' Fixed English labels; unset bounds appear as empty strings, leaving the " - "
            ' separators in place.
            Dim txt As String = "Recommended dosage: " & RecommendedDosageFrom & " - " & RecommendedDosageTo & " Recommended interval: " & RecommendedInterval1 & " - " & RecommendedInterval2

            Return txt
        End Get
    End Property

    Public Property col_ProductAndPackage As String
        Get
            Dim txt As String = String.Empty
            ' An empty product number returns an empty string without opening a context.
            If Not String.IsNullOrEmpty(col_ProductNumber) Then

                'Kolla för which package of the product the Jmed represents
                Using db As New TorriTixDataContext
                Dim packages = (
From mp In db.tbl_MedicinePackages
Where mp.col_ProductNumber = Me.col_ProductNumber
Select mp
)

                ' Count and FirstOrDefault each run a query; the first matching package wins, with
                ' no ordering.
                If packages.Count() > 0 Then
                    txt = packages.FirstOrDefault().col_PackageDisplayed
                Else
                    ' Falls back to the package text in col_No, and then to the product number
                    ' itself.
                    If Not String.IsNullOrEmpty(Me.col_No) Then
                        txt = Me.col_No
                    Else
                        txt = col_ProductNumber
                    End If
                End If
                End Using


            End If
            Return txt
        End Get
        Set
            'This exists for MVC
            Me.col_ProductNumber = value
        End Set
    End Property

    Public ReadOnly Property IsFromMedicineRegistry As Boolean
        Get
            ' Registry origin is inferred only from a non-blank col_MedicineBrandIdentity.
            If String.IsNullOrWhiteSpace(col_MedicineBrandIdentity) Then
                Return False
            Else
                Return True
            End If

        End Get
    End Property

    Public ReadOnly Property col_DosageAndMedicineName As String
        Get
            ' Formatting depends on the enterprise country code; see the shared function below.
            Return GetDosageAndMedicineName(Me.col_MedicineName, Me.col_Dosage1, Me.col_DosageUnit, Me.col_Instructions, Me.col_NumberOfPackages)
        End Get
    End Property

    Public Shared Function GetDosageAndMedicineName(pColMedicineName As String, pColDosage1 As Nullable(Of Decimal), pColDosageUnit As String, pColInstruction As String, pColNumberOfPackages As Nullable(Of Decimal)) As String
        Dim doseAndName As String = ""

        If AppConfig.Settings.Enterprise.CountryCode = "se" Then
            Dim totalNumberOfPackagesString As String = ""
            If pColInstruction IsNot Nothing Then
                Dim totalNumberOfPackages As String = String.Empty
                If pColNumberOfPackages.HasValue Then
                    ' The "0.##" format drops trailing zeros, so 2.00000 packages print as "2".
                    totalNumberOfPackages = pColNumberOfPackages.Value.ToString("0.##")
                    doseAndName = pColMedicineName & " " & pColInstruction & " x " & "(" & totalNumberOfPackages.ToLower & ")  "
                Else
                    doseAndName = pColMedicineName & " " & pColInstruction
                End If
            End If

        Else

            If pColDosage1.HasValue Then

                ' The N2 format always shows two decimals and uses the current culture's group
                ' separator, so 1500 prints with a thousands separator.
                doseAndName = String.Format("{0:N2}", pColDosage1.Value)
                doseAndName &= " "
                doseAndName &= pColDosageUnit

            End If
            ' Always appended, so without a dose the result is a single space followed by the
            ' name.
            doseAndName &= " " & pColMedicineName


        End If

        Return doseAndName
    End Function

    ''' <summary>
    ''' Lists all three withdrawal kinds regardless of species, joined by the given separator.
    ''' Example: slaughter 28 with unit 622 and products -1 with unit 623 give the slaughter label,
    ''' "28 " and the Days text, then the products label, the Lifetime text and the Hours text; an
    ''' unset competition period is dropped.
    ''' </summary>
    Public Function GetWithdrawals(separator As String) As String
        Dim GetUnitText As Func(Of Integer?, String) = Function(pUnit)
                                                           Select Case pUnit
                                                               Case 622
                                                                   Return StringsRes.Days
                                                               Case 623
                                                                   Return StringsRes.Hours
                                                           End Select
                                                           Return String.Empty
                                                       End Function
        ' Here -1 means lifetime, unlike the SV properties, which hide it. Values below -1 and
        ' Nothing give an empty string, which removes the row; with Nothing both comparisons yield
        ' Nothing, which VB treats as False.
        Dim GetPeriodText As Func(Of Integer?, String) = Function(pPeriod)
                                                             If pPeriod = -1 Then
                                                                 Return StringsRes.Lifetime
                                                             ElseIf pPeriod >= 0 Then
                                                                 Return pPeriod.ToString()
                                                             Else
                                                                 Return String.Empty
                                                             End If
                                                         End Function

        Dim unitSlaughterText As String = GetUnitText(col_MedicineWPSlaughteringUnitEnumID)
        Dim unitProductText As String = GetUnitText(col_MedicineWPProductsUnitEnumID)
        Dim unitCompetitionText As String = GetUnitText(col_MedicineWPCompetitionUnitEnumID)

        Dim periodSlaughterText As String = GetPeriodText(col_MedicineWithdrawalPeriodSlaughtering)
        Dim periodProductText As String = GetPeriodText(col_MedicineWithdrawalPeriodProducts)
        Dim periodCompetitionText As String = GetPeriodText(col_MedicineWithdrawalPeriodCompetition)


        ' Rows are always in the order slaughter, products, competition.
        Dim withdrawals As New List(Of Tuple(Of String, String, String))
        withdrawals.Add(Tuple.Create(Of String, String, String)(StringsRes.MedicineWithdrawalSlaughter, periodSlaughterText, unitSlaughterText))
        withdrawals.Add(Tuple.Create(Of String, String, String)(StringsRes.MedicineWithdrawalProducts, periodProductText, unitProductText))
        withdrawals.Add(Tuple.Create(Of String, String, String)(StringsRes.MedicineWithdrawalCompetition, periodCompetitionText, unitCompetitionText))

        ' Filtering on the value alone means a set period with an unknown unit still prints, only
        ' without a unit.
        Dim withdrawalIsSet = withdrawals.Where(Function(e) (Not String.IsNullOrEmpty(e.Item2))).Select(Function(e) String.Format("{0}{1} {2}", e.Item1, e.Item2, e.Item3).Trim()).ToList()
        Dim fullDrugWithDraw = String.Join(separator, withdrawalIsSet)

        Return fullDrugWithDraw
    End Function

    Public Property col_WithdrawalsToString As String
        Get
            ' Comma-separated form of GetWithdrawals; the setter ignores its value.
            Return GetWithdrawals(", ")
        End Get
        Set
            'This exists for MVC
        End Set
    End Property

    ''' <summary>
    ''' Readable alias for the generated association tbl_EnumValue4, keyed on
    ''' col_AdministrationReasonEnumID; setting it goes through the generated setter and so updates
    ''' that column.
    ''' </summary>
    Public Property tbl_AdministrationReasonEnumValue As tbl_EnumValue
        Get
            Return tbl_EnumValue4
        End Get
        Set(value As tbl_EnumValue)
            tbl_EnumValue4 = value
        End Set
    End Property

    ''' <summary>
    ''' Alias for tbl_EnumValue3, keyed on col_AdministratedByEnumID, the column
    ''' IsHandedOutToCustomer reads.
    ''' </summary>
    Public Property tbl_AdministratedByEnumValue As tbl_EnumValue
        Get
            Return tbl_EnumValue3
        End Get
        Set(value As tbl_EnumValue)
            tbl_EnumValue3 = value
        End Set
    End Property

    ''' <summary>
    ''' Alias for tbl_EnumValue2, keyed on col_MedicineWPSlaughteringUnitEnumID.
    ''' </summary>
    Public Property tbl_SlaughterEnumValue As tbl_EnumValue
        Get
            Return tbl_EnumValue2
        End Get
        Set(value As tbl_EnumValue)
            tbl_EnumValue2 = value
        End Set
    End Property

    ''' <summary>
    ''' Alias for tbl_EnumValue1, keyed on col_MedicineWPProductsUnitEnumID.
    ''' </summary>
    Public Property tbl_ProductsEnumValue As tbl_EnumValue
        Get
            Return tbl_EnumValue1
        End Get
        Set(value As tbl_EnumValue)
            tbl_EnumValue1 = value
        End Set
    End Property

    ''' <summary>
    ''' Alias for tbl_EnumValue, keyed on col_MedicineWPCompetitionUnitEnumID.
    ''' </summary>
    Public Property tbl_CompetitionEnumValue As tbl_EnumValue
        Get
            Return Me.tbl_EnumValue
        End Get
        Set(value As tbl_EnumValue)
            Me.tbl_EnumValue = value
        End Set
    End Property

    ''' <summary>
    ''' Alias for tbl_EnumValue5, keyed on col_MedicineIntervalEnumID1; the next two map to the
    ''' interval columns numbered 2 and 3.
    ''' </summary>
    Public Property tbl_MedicineIntervalEnum1 As tbl_EnumValue
        Get
            Return tbl_EnumValue5
        End Get
        Set(value As tbl_EnumValue)
            tbl_EnumValue5 = value
        End Set
    End Property

    Public Property tbl_MedicineIntervalEnum2 As tbl_EnumValue
        Get
            Return tbl_EnumValue6
        End Get
        Set(value As tbl_EnumValue)
            tbl_EnumValue6 = value
        End Set
    End Property

    Public Property tbl_MedicineIntervalEnum3 As tbl_EnumValue
        Get
            Return tbl_EnumValue7
        End Get
        Set(value As tbl_EnumValue)
            tbl_EnumValue7 = value
        End Set
    End Property

    ''' <summary>
    ''' Alias for tbl_User1, keyed on col_ResponsibleUserID; OnSaving assigns it from the visit's
    ''' user on insert.
    ''' </summary>
    Public Property tbl_ResponsibleUser As tbl_User
        Get
            Return tbl_User1
        End Get
        Set(value As tbl_User)
            tbl_User1 = value
        End Set
    End Property


    Sub Validate() Implements Common.Bll.ILinqToSqlValidate.Validate
        ' Clears errors from any earlier run first so that only current problems remain.
        ClearAllErrors()

        Dim countryCode As String = AppConfig.Settings.Enterprise.CountryCode

        ' Only country code "se" has a rule; every other code validates nothing.
        If countryCode = "se" Then

            If Not String.IsNullOrEmpty(Me.col_MedicineName) Then
                ' A named non-prescription line must carry col_Dosage1; prescriptions and lines
                ' without a name pass.
                If Not col_Dosage1.HasValue AndAlso Me.col_IsPrescription = 0 Then
                    ' The error is recorded against the property name resolved from the lambda, so
                    ' it follows a rename of col_Dosage1.
                    AddRequiredField(Common.MemberInfo.GetPropertyName(Function(w As tbl_JournalMedicine) w.col_Dosage1))
                End If
            End If
        End If
    End Sub

    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        ' Ignores the change action and runs Validate, so insert, update and delete all get the
        ' same checks.
        Validate()
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_JournalMedicine")> _
Partial Public Class tbl_JournalMedicine
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared argument with an empty property name; every PropertyChanging event sends it, so
    ''' listeners cannot tell which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Backing fields for the mapped columns. Association setters write the key fields directly,
    ''' bypassing the key properties' foreign-key guard.
    ''' </summary>
    Private _col_ID As Integer

    Private _col_JournalID As Integer

    Private _col_PrescriptionID As Nullable(Of Integer)

    Private _col_ResponsibleUserID As Integer

    Private _col_UserID As Integer

    Private _col_CollectionJournalTypeEnumID As Nullable(Of Integer)

    Private _col_Comment As String

    Private _col_Date As Date

    Private _col_DepartmentID As Integer

    Private _col_DosageUnit As String

    Private _col_Instructions As String

    Private _col_IsEdited As Integer

    ''' <summary>
    ''' Stored as Int and used elsewhere as a flag: 0 is the billing case in OnSaved, and 1 is what
    ''' IsPrescription reports as True.
    ''' </summary>
    Private _col_IsPrescription As Integer

    Private _col_MedicineAdmin As String

    Private _col_MedicineName As String

    Private _col_RDate As Date

    Private _col_RefID As Nullable(Of Integer)

    Private _col_Reit As Nullable(Of Integer)

    Private _col_SentSDB As Nullable(Of Date)

    Private _col_ExpInterval As String

    Private _col_StopDate As Nullable(Of Date)

    Private _col_MedicinePreparation As String

    Private _col_RecommendedDosageFrom As Nullable(Of Decimal)

    Private _col_RecommendedDosageTo As Nullable(Of Decimal)

    Private _col_RecommendedInterval1 As Nullable(Of Integer)

    Private _col_RecommendedInterval2 As Nullable(Of Integer)

    Private _col_NumberOfPackages As Nullable(Of Decimal)

    Private _col_CalculatedDosage1 As String

    Private _col_CalculatedDosage2 As String

    Private _col_Dosage1 As Nullable(Of Decimal)

    Private _col_Dosage2 As Nullable(Of Decimal)

    Private _col_Dosage3 As Nullable(Of Decimal)

    Private _col_MedicineIntervalEnumID1 As Nullable(Of Integer)

    Private _col_MedicineIntervalEnumID2 As Nullable(Of Integer)

    Private _col_MedicineIntervalEnumID3 As Nullable(Of Integer)

    ''' <summary>
    ''' Day counts are free text in NVarChar(50), which is why the display and save code parse or
    ''' length-check them rather than treat them as numbers.
    ''' </summary>
    Private _col_NumberOfDays1 As String

    Private _col_NumberOfDays2 As String

    Private _col_NumberOfDays3 As String

    Private _col_No As String

    Private _col_MedicineBrandIdentity As String

    Private _col_AdministratedByEnumID As Nullable(Of Integer)

    Private _col_AdministrationReasonEnumID As Nullable(Of Integer)

    Private _col_LastTreatmentDate As Nullable(Of Date)

    ''' <summary>
    ''' Withdrawal periods are integers with separate unit enum IDs; -1 is read as lifetime by
    ''' GetWithdrawals and hidden by the SV properties.
    ''' </summary>
    Private _col_MedicineWithdrawalPeriodSlaughtering As Nullable(Of Integer)

    Private _col_MedicineWPSlaughteringUnitEnumID As Nullable(Of Integer)

    Private _col_MedicineWithdrawalPeriodProducts As Nullable(Of Integer)

    Private _col_MedicineWPProductsUnitEnumID As Nullable(Of Integer)

    Private _col_MedicineWithdrawalPeriodCompetition As Nullable(Of Integer)

    Private _col_MedicineWPCompetitionUnitEnumID As Nullable(Of Integer)

    Private _col_ProductNumber As String

    Private _col_MedicinePackageType As String

    Private _col_DHPVisitID As Nullable(Of Integer)

    Private _col_SentDHP As Nullable(Of Date)

    Private _col_SentMt As Nullable(Of Date)

    Private _col_MedicineStrength As Nullable(Of Decimal)

    Private _col_MedicineStrengthUnit As String

    Private _col_ExpIntervalTimeSpan As Nullable(Of Integer)

    Private _col_NPLPackIdentity As String

    Private _col_IsWithdrawalPeriodLifetime As Nullable(Of Boolean)

    Private _col_UserInstruction As String

    Private _col_DeliveredVia As String

    Private _col_DeliveredDate As Nullable(Of Date)

    Private _col_IsLicensed As Boolean

    ''' <summary>
    ''' Decimal(8,2), so totals keep at most two decimals in the database.
    ''' </summary>
    Private _col_TotalAmount As Nullable(Of Decimal)

    Private _col_TotalAmountUnit As String

    Private _col_LicenceNo As String

    Private _col_LicensedPharmacyNo As String

    Private _col_LicensedPharmacyName As String

    Private _col_AdministeredByUserID As Nullable(Of Integer)

    Private _col_AdministeredDate As Nullable(Of Date)

    Private _col_PackageContentAmount As Nullable(Of Integer)

    Private _col_GUID As Nullable(Of System.Guid)

    Private _col_CreatedByID As Integer

    Private _col_MedicineAdminID As Nullable(Of Integer)

    Private _col_LatestRequestValue As Nullable(Of Integer)

    Private _col_LatestRequestType As Nullable(Of Integer)

    Private _col_JournalDiagnosisID As Nullable(Of Integer)

    Private _col_PrescriptionGroupID As Nullable(Of Integer)

    Private _col_TreatmentsPerDay As Nullable(Of Integer)

    Private _col_DosePer As String

    Private _col_LatestWithdrawalDate As Nullable(Of Date)

    Private _col_InstructionForPrescription As Nullable(Of Integer)

    ''' <summary>
    ''' Child worklist rows; OnSaved checks whether any exist before billing.
    ''' </summary>
    Private _tbl_HospitaliseMedicineWorklists As EntitySet(Of tbl_HospitaliseMedicineWorklist)

    ''' <summary>
    ''' Each EntityRef holds one associated row and tracks whether it was loaded or assigned; the
    ''' key setters consult that state before allowing a raw ID change.
    ''' </summary>
    Private _tbl_EnumValue As EntityRef(Of tbl_EnumValue)

    Private _tbl_EnumValue1 As EntityRef(Of tbl_EnumValue)

    Private _tbl_EnumValue2 As EntityRef(Of tbl_EnumValue)

    Private _tbl_EnumValue3 As EntityRef(Of tbl_EnumValue)

    Private _tbl_EnumValue4 As EntityRef(Of tbl_EnumValue)

    Private _tbl_EnumValue5 As EntityRef(Of tbl_EnumValue)

    Private _tbl_EnumValue6 As EntityRef(Of tbl_EnumValue)

    Private _tbl_EnumValue7 As EntityRef(Of tbl_EnumValue)

    Private _tbl_MedicineAdmin As EntityRef(Of tbl_MedicineAdmin)

    Private _tbl_User As EntityRef(Of tbl_User)

    Private _tbl_User1 As EntityRef(Of tbl_User)

    Private _tbl_User2 As EntityRef(Of tbl_User)

    Private _tbl_Journal As EntityRef(Of tbl_Journal)

    Private _tbl_JournalDiagnosi As EntityRef(Of tbl_JournalDiagnosi)

    Private _tbl_Prescription As EntityRef(Of tbl_Prescription)

    ''' <summary>
    ''' Implementing both notification interfaces lets LINQ to SQL track changes by notification
    ''' instead of by comparing snapshots of every row.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Creates the child set with attach and detach callbacks that maintain the child's
    ''' back-reference, and leaves every EntityRef in its default, unloaded state.
    ''' </summary>
    Public Sub New()
        Me._tbl_HospitaliseMedicineWorklists = New EntitySet(Of tbl_HospitaliseMedicineWorklist)(New Action(Of tbl_HospitaliseMedicineWorklist)(AddressOf Me.attach_tbl_HospitaliseMedicineWorklists), New Action(Of tbl_HospitaliseMedicineWorklist)(AddressOf Me.detach_tbl_HospitaliseMedicineWorklists))
        Me._tbl_EnumValue = Nothing
        Me._tbl_EnumValue1 = Nothing
        Me._tbl_EnumValue2 = Nothing
        Me._tbl_EnumValue3 = Nothing
        Me._tbl_EnumValue4 = Nothing
        Me._tbl_EnumValue5 = Nothing
        Me._tbl_EnumValue6 = Nothing
        Me._tbl_EnumValue7 = Nothing
        Me._tbl_MedicineAdmin = Nothing
        Me._tbl_User = Nothing
        Me._tbl_User1 = Nothing
        Me._tbl_User2 = Nothing
        Me._tbl_Journal = Nothing
        Me._tbl_JournalDiagnosi = Nothing
        Me._tbl_Prescription = Nothing

    End Sub

    ''' <summary>
    ''' Identity primary key; the database assigns it on insert and AutoSync copies it back, which
    ''' OnSaved relies on when it passes col_ID.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Setters compare first, so an unchanged assignment raises no events and does not mark
            ' the row changed.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalID", DbType:="Int NOT NULL")> _
    Public Property col_JournalID() As Integer
        Get
            Return Me._col_JournalID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_JournalID = value) = False) Then
                ' Once the journal association has been loaded or assigned the raw ID cannot
                ' change; switch journals through tbl_Journal, whose setter updates this field
                ' itself.
                If Me._tbl_Journal.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalID = value
                Me.SendPropertyChanged("col_JournalID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PrescriptionID", DbType:="Int")> _
    Public Property col_PrescriptionID() As Nullable(Of Integer)
        Get
            Return Me._col_PrescriptionID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable columns compare with Equals, so Nothing to Nothing counts as unchanged.
            If (Me._col_PrescriptionID.Equals(value) = False) Then
                ' The prescription key is locked once tbl_Prescription is loaded or assigned.
                If Me._tbl_Prescription.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_PrescriptionID = value
                Me.SendPropertyChanged("col_PrescriptionID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ResponsibleUserID", DbType:="Int NOT NULL")> _
    Public Property col_ResponsibleUserID() As Integer
        Get
            Return Me._col_ResponsibleUserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ResponsibleUserID = value) = False) Then
                ' Locked by tbl_User1, the association behind tbl_ResponsibleUser.
                If Me._tbl_User1.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ResponsibleUserID = value
                Me.SendPropertyChanged("col_ResponsibleUserID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_UserID = value) = False) Then
                ' Locked by tbl_User; OnSaving's default assignment to this column is subject to
                ' this guard.
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CollectionJournalTypeEnumID", DbType:="Int")> _
    Public Property col_CollectionJournalTypeEnumID() As Nullable(Of Integer)
        Get
            Return Me._col_CollectionJournalTypeEnumID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_CollectionJournalTypeEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CollectionJournalTypeEnumID = value
                Me.SendPropertyChanged("col_CollectionJournalTypeEnumID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(MAX)")> _
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            ' Strings compare with String.Equals, case-sensitively, and Nothing counts as
            ' different from an empty string.
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Date", DbType:="DateTime NOT NULL")> _
    Public Property col_Date() As Date
        Get
            Return Me._col_Date
        End Get
        Set(ByVal value As Date)
            ' Date columns compare by value, so re-stamping with the same time raises no events.
            If ((Me._col_Date = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentID", DbType:="Int NOT NULL")> _
    Public Property col_DepartmentID() As Integer
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_DepartmentID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DosageUnit", DbType:="NVarChar(50)")> _
    Public Property col_DosageUnit() As String
        Get
            Return Me._col_DosageUnit
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_DosageUnit, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DosageUnit = value
                Me.SendPropertyChanged("col_DosageUnit")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Instructions", DbType:="NVarChar(MAX)")> _
    Public Property col_Instructions() As String
        Get
            Return Me._col_Instructions
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Instructions, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Instructions = value
                Me.SendPropertyChanged("col_Instructions")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsEdited", DbType:="Int NOT NULL")> _
    Public Property col_IsEdited() As Integer
        Get
            Return Me._col_IsEdited
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsEdited = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsEdited = value
                Me.SendPropertyChanged("col_IsEdited")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsPrescription", DbType:="Int NOT NULL")> _
    Public Property col_IsPrescription() As Integer
        Get
            Return Me._col_IsPrescription
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsPrescription = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsPrescription = value
                Me.SendPropertyChanged("col_IsPrescription")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineAdmin", DbType:="NVarChar(50)")> _
    Public Property col_MedicineAdmin() As String
        Get
            Return Me._col_MedicineAdmin
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_MedicineAdmin, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MedicineAdmin = value
                Me.SendPropertyChanged("col_MedicineAdmin")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property col_MedicineName() As String
        Get
            Return Me._col_MedicineName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_MedicineName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MedicineName = value
                Me.SendPropertyChanged("col_MedicineName")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_RDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RefID", DbType:="Int")> _
    Public Property col_RefID() As Nullable(Of Integer)
        Get
            Return Me._col_RefID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_RefID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RefID = value
                Me.SendPropertyChanged("col_RefID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Reit", DbType:="Int")> _
    Public Property col_Reit() As Nullable(Of Integer)
        Get
            Return Me._col_Reit
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_Reit.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Reit = value
                Me.SendPropertyChanged("col_Reit")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SentSDB", DbType:="DateTime")> _
    Public Property col_SentSDB() As Nullable(Of Date)
        Get
            Return Me._col_SentSDB
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_SentSDB.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SentSDB = value
                Me.SendPropertyChanged("col_SentSDB")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExpInterval", DbType:="NVarChar(50)")> _
    Public Property col_ExpInterval() As String
        Get
            Return Me._col_ExpInterval
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ExpInterval, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ExpInterval = value
                Me.SendPropertyChanged("col_ExpInterval")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_StopDate", DbType:="DateTime")> _
    Public Property col_StopDate() As Nullable(Of Date)
        Get
            Return Me._col_StopDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_StopDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_StopDate = value
                Me.SendPropertyChanged("col_StopDate")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicinePreparation", DbType:="NVarChar(100)")> _
    Public Property col_MedicinePreparation() As String
        Get
            Return Me._col_MedicinePreparation
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_MedicinePreparation, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MedicinePreparation = value
                Me.SendPropertyChanged("col_MedicinePreparation")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RecommendedDosageFrom", DbType:="Decimal(18,5)")> _
    Public Property col_RecommendedDosageFrom() As Nullable(Of Decimal)
        Get
            Return Me._col_RecommendedDosageFrom
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._col_RecommendedDosageFrom.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RecommendedDosageFrom = value
                Me.SendPropertyChanged("col_RecommendedDosageFrom")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RecommendedDosageTo", DbType:="Decimal(18,5)")> _
    Public Property col_RecommendedDosageTo() As Nullable(Of Decimal)
        Get
            Return Me._col_RecommendedDosageTo
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._col_RecommendedDosageTo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RecommendedDosageTo = value
                Me.SendPropertyChanged("col_RecommendedDosageTo")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RecommendedInterval1", DbType:="Int")> _
    Public Property col_RecommendedInterval1() As Nullable(Of Integer)
        Get
            Return Me._col_RecommendedInterval1
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_RecommendedInterval1.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RecommendedInterval1 = value
                Me.SendPropertyChanged("col_RecommendedInterval1")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RecommendedInterval2", DbType:="Int")> _
    Public Property col_RecommendedInterval2() As Nullable(Of Integer)
        Get
            Return Me._col_RecommendedInterval2
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_RecommendedInterval2.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RecommendedInterval2 = value
                Me.SendPropertyChanged("col_RecommendedInterval2")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NumberOfPackages", DbType:="Decimal(18,5)")> _
    Public Property col_NumberOfPackages() As Nullable(Of Decimal)
        Get
            Return Me._col_NumberOfPackages
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._col_NumberOfPackages.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_NumberOfPackages = value
                Me.SendPropertyChanged("col_NumberOfPackages")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CalculatedDosage1", DbType:="NVarChar(50)")> _
    Public Property col_CalculatedDosage1() As String
        Get
            Return Me._col_CalculatedDosage1
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_CalculatedDosage1, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CalculatedDosage1 = value
                Me.SendPropertyChanged("col_CalculatedDosage1")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CalculatedDosage2", DbType:="NVarChar(50)")> _
    Public Property col_CalculatedDosage2() As String
        Get
            Return Me._col_CalculatedDosage2
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_CalculatedDosage2, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CalculatedDosage2 = value
                Me.SendPropertyChanged("col_CalculatedDosage2")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Dosage1", DbType:="Decimal(18,5)")> _
    Public Property col_Dosage1() As Nullable(Of Decimal)
        Get
            Return Me._col_Dosage1
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._col_Dosage1.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Dosage1 = value
                Me.SendPropertyChanged("col_Dosage1")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Dosage2", DbType:="Decimal(18,5)")> _
    Public Property col_Dosage2() As Nullable(Of Decimal)
        Get
            Return Me._col_Dosage2
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._col_Dosage2.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Dosage2 = value
                Me.SendPropertyChanged("col_Dosage2")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Dosage3", DbType:="Decimal(18,5)")> _
    Public Property col_Dosage3() As Nullable(Of Decimal)
        Get
            Return Me._col_Dosage3
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._col_Dosage3.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Dosage3 = value
                Me.SendPropertyChanged("col_Dosage3")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineIntervalEnumID1", DbType:="Int")> _
    Public Property col_MedicineIntervalEnumID1() As Nullable(Of Integer)
        Get
            Return Me._col_MedicineIntervalEnumID1
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_MedicineIntervalEnumID1.Equals(value) = False) Then
                ' Interval key 1 is locked by tbl_EnumValue5.
                If Me._tbl_EnumValue5.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicineIntervalEnumID1 = value
                Me.SendPropertyChanged("col_MedicineIntervalEnumID1")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineIntervalEnumID2", DbType:="Int")> _
    Public Property col_MedicineIntervalEnumID2() As Nullable(Of Integer)
        Get
            Return Me._col_MedicineIntervalEnumID2
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_MedicineIntervalEnumID2.Equals(value) = False) Then
                ' Locked by tbl_EnumValue6, alias tbl_MedicineIntervalEnum2.
                If Me._tbl_EnumValue6.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicineIntervalEnumID2 = value
                Me.SendPropertyChanged("col_MedicineIntervalEnumID2")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineIntervalEnumID3", DbType:="Int")> _
    Public Property col_MedicineIntervalEnumID3() As Nullable(Of Integer)
        Get
            Return Me._col_MedicineIntervalEnumID3
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_MedicineIntervalEnumID3.Equals(value) = False) Then
                ' Locked by tbl_EnumValue7, alias tbl_MedicineIntervalEnum3.
                If Me._tbl_EnumValue7.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicineIntervalEnumID3 = value
                Me.SendPropertyChanged("col_MedicineIntervalEnumID3")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NumberOfDays1", DbType:="NVarChar(50)")> _
    Public Property col_NumberOfDays1() As String
        Get
            Return Me._col_NumberOfDays1
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_NumberOfDays1, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_NumberOfDays1 = value
                Me.SendPropertyChanged("col_NumberOfDays1")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NumberOfDays2", DbType:="NVarChar(50)")> _
    Public Property col_NumberOfDays2() As String
        Get
            Return Me._col_NumberOfDays2
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_NumberOfDays2, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_NumberOfDays2 = value
                Me.SendPropertyChanged("col_NumberOfDays2")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NumberOfDays3", DbType:="NVarChar(50)")> _
    Public Property col_NumberOfDays3() As String
        Get
            Return Me._col_NumberOfDays3
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_NumberOfDays3, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_NumberOfDays3 = value
                Me.SendPropertyChanged("col_NumberOfDays3")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_No", DbType:="NVarChar(50)")> _
    Public Property col_No() As String
        Get
            Return Me._col_No
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_No, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_No = value
                Me.SendPropertyChanged("col_No")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineBrandIdentity", DbType:="NVarChar(50)")> _
    Public Property col_MedicineBrandIdentity() As String
        Get
            Return Me._col_MedicineBrandIdentity
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_MedicineBrandIdentity, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MedicineBrandIdentity = value
                Me.SendPropertyChanged("col_MedicineBrandIdentity")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AdministratedByEnumID", DbType:="Int")> _
    Public Property col_AdministratedByEnumID() As Nullable(Of Integer)
        Get
            Return Me._col_AdministratedByEnumID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_AdministratedByEnumID.Equals(value) = False) Then
                ' Locked by tbl_EnumValue3; IsHandedOutToCustomer compares this column with 624.
                If Me._tbl_EnumValue3.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AdministratedByEnumID = value
                Me.SendPropertyChanged("col_AdministratedByEnumID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AdministrationReasonEnumID", DbType:="Int")> _
    Public Property col_AdministrationReasonEnumID() As Nullable(Of Integer)
        Get
            Return Me._col_AdministrationReasonEnumID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_AdministrationReasonEnumID.Equals(value) = False) Then
                ' Locked by tbl_EnumValue4, alias tbl_AdministrationReasonEnumValue.
                If Me._tbl_EnumValue4.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AdministrationReasonEnumID = value
                Me.SendPropertyChanged("col_AdministrationReasonEnumID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LastTreatmentDate", DbType:="DateTime")> _
    Public Property col_LastTreatmentDate() As Nullable(Of Date)
        Get
            Return Me._col_LastTreatmentDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_LastTreatmentDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LastTreatmentDate = value
                Me.SendPropertyChanged("col_LastTreatmentDate")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineWithdrawalPeriodSlaughtering", DbType:="Int")> _
    Public Property col_MedicineWithdrawalPeriodSlaughtering() As Nullable(Of Integer)
        Get
            Return Me._col_MedicineWithdrawalPeriodSlaughtering
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_MedicineWithdrawalPeriodSlaughtering.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MedicineWithdrawalPeriodSlaughtering = value
                Me.SendPropertyChanged("col_MedicineWithdrawalPeriodSlaughtering")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineWPSlaughteringUnitEnumID", DbType:="Int")> _
    Public Property col_MedicineWPSlaughteringUnitEnumID() As Nullable(Of Integer)
        Get
            Return Me._col_MedicineWPSlaughteringUnitEnumID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_MedicineWPSlaughteringUnitEnumID.Equals(value) = False) Then
                ' Slaughter unit key, locked by tbl_EnumValue2; 622 and 623 are the IDs this class
                ' maps to unit text.
                If Me._tbl_EnumValue2.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicineWPSlaughteringUnitEnumID = value
                Me.SendPropertyChanged("col_MedicineWPSlaughteringUnitEnumID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineWithdrawalPeriodProducts", DbType:="Int")> _
    Public Property col_MedicineWithdrawalPeriodProducts() As Nullable(Of Integer)
        Get
            Return Me._col_MedicineWithdrawalPeriodProducts
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_MedicineWithdrawalPeriodProducts.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MedicineWithdrawalPeriodProducts = value
                Me.SendPropertyChanged("col_MedicineWithdrawalPeriodProducts")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineWPProductsUnitEnumID", DbType:="Int")> _
    Public Property col_MedicineWPProductsUnitEnumID() As Nullable(Of Integer)
        Get
            Return Me._col_MedicineWPProductsUnitEnumID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_MedicineWPProductsUnitEnumID.Equals(value) = False) Then
                ' Products unit key, locked by tbl_EnumValue1.
                If Me._tbl_EnumValue1.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicineWPProductsUnitEnumID = value
                Me.SendPropertyChanged("col_MedicineWPProductsUnitEnumID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineWithdrawalPeriodCompetition", DbType:="Int")> _
    Public Property col_MedicineWithdrawalPeriodCompetition() As Nullable(Of Integer)
        Get
            Return Me._col_MedicineWithdrawalPeriodCompetition
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_MedicineWithdrawalPeriodCompetition.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MedicineWithdrawalPeriodCompetition = value
                Me.SendPropertyChanged("col_MedicineWithdrawalPeriodCompetition")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineWPCompetitionUnitEnumID", DbType:="Int")> _
    Public Property col_MedicineWPCompetitionUnitEnumID() As Nullable(Of Integer)
        Get
            Return Me._col_MedicineWPCompetitionUnitEnumID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_MedicineWPCompetitionUnitEnumID.Equals(value) = False) Then
                ' Competition unit key, locked by tbl_EnumValue.
                If Me._tbl_EnumValue.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicineWPCompetitionUnitEnumID = value
                Me.SendPropertyChanged("col_MedicineWPCompetitionUnitEnumID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ProductNumber", DbType:="NVarChar(50)")> _
    Public Property col_ProductNumber() As String
        Get
            Return Me._col_ProductNumber
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ProductNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ProductNumber = value
                Me.SendPropertyChanged("col_ProductNumber")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicinePackageType", DbType:="NVarChar(100)")> _
    Public Property col_MedicinePackageType() As String
        Get
            Return Me._col_MedicinePackageType
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_MedicinePackageType, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MedicinePackageType = value
                Me.SendPropertyChanged("col_MedicinePackageType")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DHPVisitID", DbType:="Int")> _
    Public Property col_DHPVisitID() As Nullable(Of Integer)
        Get
            Return Me._col_DHPVisitID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_DHPVisitID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DHPVisitID = value
                Me.SendPropertyChanged("col_DHPVisitID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SentDHP", DbType:="DateTime")> _
    Public Property col_SentDHP() As Nullable(Of Date)
        Get
            Return Me._col_SentDHP
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_SentDHP.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SentDHP = value
                Me.SendPropertyChanged("col_SentDHP")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SentMt", DbType:="DateTime")> _
    Public Property col_SentMt() As Nullable(Of Date)
        Get
            Return Me._col_SentMt
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_SentMt.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SentMt = value
                Me.SendPropertyChanged("col_SentMt")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineStrength", DbType:="Decimal(18,5)")> _
    Public Property col_MedicineStrength() As Nullable(Of Decimal)
        Get
            Return Me._col_MedicineStrength
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._col_MedicineStrength.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MedicineStrength = value
                Me.SendPropertyChanged("col_MedicineStrength")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineStrengthUnit", DbType:="NVarChar(50)")> _
    Public Property col_MedicineStrengthUnit() As String
        Get
            Return Me._col_MedicineStrengthUnit
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_MedicineStrengthUnit, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MedicineStrengthUnit = value
                Me.SendPropertyChanged("col_MedicineStrengthUnit")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExpIntervalTimeSpan", DbType:="Int")> _
    Public Property col_ExpIntervalTimeSpan() As Nullable(Of Integer)
        Get
            Return Me._col_ExpIntervalTimeSpan
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_ExpIntervalTimeSpan.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ExpIntervalTimeSpan = value
                Me.SendPropertyChanged("col_ExpIntervalTimeSpan")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NPLPackIdentity", DbType:="NVarChar(50)")> _
    Public Property col_NPLPackIdentity() As String
        Get
            Return Me._col_NPLPackIdentity
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_NPLPackIdentity, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_NPLPackIdentity = value
                Me.SendPropertyChanged("col_NPLPackIdentity")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Bit: Nothing and False both mean no lifetime withdrawal to every reader in this
    ''' class.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsWithdrawalPeriodLifetime", DbType:="Bit")> _
    Public Property col_IsWithdrawalPeriodLifetime() As Nullable(Of Boolean)
        Get
            Return Me._col_IsWithdrawalPeriodLifetime
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            If (Me._col_IsWithdrawalPeriodLifetime.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsWithdrawalPeriodLifetime = value
                Me.SendPropertyChanged("col_IsWithdrawalPeriodLifetime")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserInstruction", DbType:="NVarChar(MAX)")> _
    Public Property col_UserInstruction() As String
        Get
            Return Me._col_UserInstruction
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_UserInstruction, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserInstruction = value
                Me.SendPropertyChanged("col_UserInstruction")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DeliveredVia", DbType:="NVarChar(100)")> _
    Public Property col_DeliveredVia() As String
        Get
            Return Me._col_DeliveredVia
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_DeliveredVia, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DeliveredVia = value
                Me.SendPropertyChanged("col_DeliveredVia")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DeliveredDate", DbType:="DateTime")> _
    Public Property col_DeliveredDate() As Nullable(Of Date)
        Get
            Return Me._col_DeliveredDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_DeliveredDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DeliveredDate = value
                Me.SendPropertyChanged("col_DeliveredDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable Bit; col_PatientInstructionsSV uses it as the fallback when the pack identity
    ''' does not match.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsLicensed", DbType:="Bit NOT NULL")> _
    Public Property col_IsLicensed() As Boolean
        Get
            Return Me._col_IsLicensed
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsLicensed = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsLicensed = value
                Me.SendPropertyChanged("col_IsLicensed")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(8,2) storage, so the G29 and "0.##" formats used by the display code print at most
    ''' two decimals.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TotalAmount", DbType:="Decimal(8,2)")> _
    Public Property col_TotalAmount() As Nullable(Of Decimal)
        Get
            Return Me._col_TotalAmount
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._col_TotalAmount.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TotalAmount = value
                Me.SendPropertyChanged("col_TotalAmount")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TotalAmountUnit", DbType:="NVarChar(25)")> _
    Public Property col_TotalAmountUnit() As String
        Get
            Return Me._col_TotalAmountUnit
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_TotalAmountUnit, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TotalAmountUnit = value
                Me.SendPropertyChanged("col_TotalAmountUnit")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LicenceNo", DbType:="NVarChar(50)")> _
    Public Property col_LicenceNo() As String
        Get
            Return Me._col_LicenceNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_LicenceNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LicenceNo = value
                Me.SendPropertyChanged("col_LicenceNo")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LicensedPharmacyNo", DbType:="NVarChar(50)")> _
    Public Property col_LicensedPharmacyNo() As String
        Get
            Return Me._col_LicensedPharmacyNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_LicensedPharmacyNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LicensedPharmacyNo = value
                Me.SendPropertyChanged("col_LicensedPharmacyNo")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LicensedPharmacyName", DbType:="NVarChar(70)")> _
    Public Property col_LicensedPharmacyName() As String
        Get
            Return Me._col_LicensedPharmacyName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_LicensedPharmacyName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LicensedPharmacyName = value
                Me.SendPropertyChanged("col_LicensedPharmacyName")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AdministeredByUserID", DbType:="Int")> _
    Public Property col_AdministeredByUserID() As Nullable(Of Integer)
        Get
            Return Me._col_AdministeredByUserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_AdministeredByUserID.Equals(value) = False) Then
                ' Locked by tbl_User2, the association for the administering user.
                If Me._tbl_User2.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AdministeredByUserID = value
                Me.SendPropertyChanged("col_AdministeredByUserID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AdministeredDate", DbType:="DateTime")> _
    Public Property col_AdministeredDate() As Nullable(Of Date)
        Get
            Return Me._col_AdministeredDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_AdministeredDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AdministeredDate = value
                Me.SendPropertyChanged("col_AdministeredDate")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PackageContentAmount", DbType:="Int")> _
    Public Property col_PackageContentAmount() As Nullable(Of Integer)
        Get
            Return Me._col_PackageContentAmount
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_PackageContentAmount.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PackageContentAmount = value
                Me.SendPropertyChanged("col_PackageContentAmount")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_GUID", DbType:="UniqueIdentifier")> _
Public Property col_GUID() As Nullable(Of System.Guid)
        Get
            Return Me._col_GUID
        End Get
        Set(ByVal value As Nullable(Of System.Guid))
            If (Me._col_GUID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_GUID = value
                Me.SendPropertyChanged("col_GUID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CreatedByID", DbType:="Int NOT NULL")> _
    Public Property col_CreatedByID() As Integer
        Get
            Return Me._col_CreatedByID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_CreatedByID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CreatedByID = value
                Me.SendPropertyChanged("col_CreatedByID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineAdminID", DbType:="Int")> _
    Public Property col_MedicineAdminID() As Nullable(Of Integer)
        Get
            Return Me._col_MedicineAdminID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_MedicineAdminID.Equals(value) = False) Then
                ' Locked by tbl_MedicineAdmin, the row InstructionText reads its admin text from.
                If Me._tbl_MedicineAdmin.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicineAdminID = value
                Me.SendPropertyChanged("col_MedicineAdminID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LatestRequestValue", DbType:="Int")> _
    Public Property col_LatestRequestValue() As Nullable(Of Integer)
        Get
            Return Me._col_LatestRequestValue
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_LatestRequestValue.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LatestRequestValue = value
                Me.SendPropertyChanged("col_LatestRequestValue")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LatestRequestType", DbType:="Int")> _
    Public Property col_LatestRequestType() As Nullable(Of Integer)
        Get
            Return Me._col_LatestRequestType
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_LatestRequestType.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LatestRequestType = value
                Me.SendPropertyChanged("col_LatestRequestType")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalDiagnosisID", DbType:="Int")> _
    Public Property col_JournalDiagnosisID() As Nullable(Of Integer)
        Get
            Return Me._col_JournalDiagnosisID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_JournalDiagnosisID.Equals(value) = False) Then
                ' Locked by tbl_JournalDiagnosi, which FullDiagnosisCode delegates to.
                If Me._tbl_JournalDiagnosi.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalDiagnosisID = value
                Me.SendPropertyChanged("col_JournalDiagnosisID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PrescriptionGroupID", DbType:="Int")> _
    Public Property col_PrescriptionGroupID() As Nullable(Of Integer)
        Get
            Return Me._col_PrescriptionGroupID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_PrescriptionGroupID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PrescriptionGroupID = value
                Me.SendPropertyChanged("col_PrescriptionGroupID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TreatmentsPerDay", DbType:="Int")> _
    Public Property col_TreatmentsPerDay() As Nullable(Of Integer)
        Get
            Return Me._col_TreatmentsPerDay
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_TreatmentsPerDay.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TreatmentsPerDay = value
                Me.SendPropertyChanged("col_TreatmentsPerDay")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DosePer", DbType:="NVarChar(20)")> _
    Public Property col_DosePer() As String
        Get
            Return Me._col_DosePer
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_DosePer, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DosePer = value
                Me.SendPropertyChanged("col_DosePer")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LatestWithdrawalDate", DbType:="DateTime")> _
    Public Property col_LatestWithdrawalDate() As Nullable(Of Date)
        Get
            Return Me._col_LatestWithdrawalDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_LatestWithdrawalDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LatestWithdrawalDate = value
                Me.SendPropertyChanged("col_LatestWithdrawalDate")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InstructionForPrescription", DbType:="Int")> _
    Public Property col_InstructionForPrescription() As Nullable(Of Integer)
        Get
            Return Me._col_InstructionForPrescription
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_InstructionForPrescription.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_InstructionForPrescription = value
                Me.SendPropertyChanged("col_InstructionForPrescription")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Children whose col_JournalMedicineID equals this col_ID. Assigning a new set replaces the
    ''' contents of the existing EntitySet rather than the object itself.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalMedicine_tbl_HospitaliseMedicineWorklist", Storage:="_tbl_HospitaliseMedicineWorklists", ThisKey:="col_ID", OtherKey:="col_JournalMedicineID")> _
Public Property tbl_HospitaliseMedicineWorklists() As EntitySet(Of tbl_HospitaliseMedicineWorklist)
        Get
            Return Me._tbl_HospitaliseMedicineWorklists
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseMedicineWorklist))
            Me._tbl_HospitaliseMedicineWorklists.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_EnumValue_tbl_JournalMedicine", Storage:="_tbl_EnumValue", ThisKey:="col_MedicineWPCompetitionUnitEnumID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_EnumValue() As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue.Entity
        End Get
        Set(ByVal value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue.Entity
            ' Runs when the entity differs or the reference was never loaded, so the first
            ' assignment always registers. The previous parent drops this row from its collection,
            ' the new parent adds it, and the key field is copied from the parent; Nothing clears
            ' the key.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_EnumValue.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_EnumValue.Entity = Nothing
                    previousValue.tbl_JournalMedicines.Remove(Me)
                End If
                Me._tbl_EnumValue.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalMedicines.Add(Me)
                    Me._col_MedicineWPCompetitionUnitEnumID = value.col_ID
                Else
                    Me._col_MedicineWPCompetitionUnitEnumID = Nothing
                End If
                Me.SendPropertyChanged("tbl_EnumValue")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_EnumValue_tbl_JournalMedicine1", Storage:="_tbl_EnumValue1", ThisKey:="col_MedicineWPProductsUnitEnumID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_EnumValue1() As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue1.Entity
        End Get
        Set(ByVal value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue1.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_EnumValue1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_EnumValue1.Entity = Nothing
                    previousValue.tbl_JournalMedicines1.Remove(Me)
                End If
                Me._tbl_EnumValue1.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalMedicines1.Add(Me)
                    Me._col_MedicineWPProductsUnitEnumID = value.col_ID
                Else
                    Me._col_MedicineWPProductsUnitEnumID = Nothing
                End If
                Me.SendPropertyChanged("tbl_EnumValue1")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_EnumValue_tbl_JournalMedicine2", Storage:="_tbl_EnumValue2", ThisKey:="col_MedicineWPSlaughteringUnitEnumID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_EnumValue2() As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue2.Entity
        End Get
        Set(ByVal value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue2.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_EnumValue2.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_EnumValue2.Entity = Nothing
                    previousValue.tbl_JournalMedicines2.Remove(Me)
                End If
                Me._tbl_EnumValue2.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalMedicines2.Add(Me)
                    Me._col_MedicineWPSlaughteringUnitEnumID = value.col_ID
                Else
                    Me._col_MedicineWPSlaughteringUnitEnumID = Nothing
                End If
                Me.SendPropertyChanged("tbl_EnumValue2")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_EnumValue_tbl_JournalMedicine3", Storage:="_tbl_EnumValue3", ThisKey:="col_AdministratedByEnumID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_EnumValue3() As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue3.Entity
        End Get
        Set(ByVal value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue3.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_EnumValue3.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_EnumValue3.Entity = Nothing
                    previousValue.tbl_JournalMedicines3.Remove(Me)
                End If
                Me._tbl_EnumValue3.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalMedicines3.Add(Me)
                    Me._col_AdministratedByEnumID = value.col_ID
                Else
                    Me._col_AdministratedByEnumID = Nothing
                End If
                Me.SendPropertyChanged("tbl_EnumValue3")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_EnumValue_tbl_JournalMedicine4", Storage:="_tbl_EnumValue4", ThisKey:="col_AdministrationReasonEnumID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_EnumValue4() As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue4.Entity
        End Get
        Set(ByVal value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue4.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_EnumValue4.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_EnumValue4.Entity = Nothing
                    previousValue.tbl_JournalMedicines4.Remove(Me)
                End If
                Me._tbl_EnumValue4.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalMedicines4.Add(Me)
                    Me._col_AdministrationReasonEnumID = value.col_ID
                Else
                    Me._col_AdministrationReasonEnumID = Nothing
                End If
                Me.SendPropertyChanged("tbl_EnumValue4")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_EnumValue_tbl_JournalMedicine5", Storage:="_tbl_EnumValue5", ThisKey:="col_MedicineIntervalEnumID1", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_EnumValue5() As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue5.Entity
        End Get
        Set(ByVal value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue5.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_EnumValue5.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_EnumValue5.Entity = Nothing
                    previousValue.tbl_JournalMedicines5.Remove(Me)
                End If
                Me._tbl_EnumValue5.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalMedicines5.Add(Me)
                    Me._col_MedicineIntervalEnumID1 = value.col_ID
                Else
                    Me._col_MedicineIntervalEnumID1 = Nothing
                End If
                Me.SendPropertyChanged("tbl_EnumValue5")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_EnumValue_tbl_JournalMedicine6", Storage:="_tbl_EnumValue6", ThisKey:="col_MedicineIntervalEnumID2", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_EnumValue6() As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue6.Entity
        End Get
        Set(ByVal value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue6.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_EnumValue6.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_EnumValue6.Entity = Nothing
                    previousValue.tbl_JournalMedicines6.Remove(Me)
                End If
                Me._tbl_EnumValue6.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalMedicines6.Add(Me)
                    Me._col_MedicineIntervalEnumID2 = value.col_ID
                Else
                    Me._col_MedicineIntervalEnumID2 = Nothing
                End If
                Me.SendPropertyChanged("tbl_EnumValue6")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_EnumValue_tbl_JournalMedicine7", Storage:="_tbl_EnumValue7", ThisKey:="col_MedicineIntervalEnumID3", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_EnumValue7() As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue7.Entity
        End Get
        Set(ByVal value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue7.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_EnumValue7.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_EnumValue7.Entity = Nothing
                    previousValue.tbl_JournalMedicines7.Remove(Me)
                End If
                Me._tbl_EnumValue7.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalMedicines7.Add(Me)
                    Me._col_MedicineIntervalEnumID3 = value.col_ID
                Else
                    Me._col_MedicineIntervalEnumID3 = Nothing
                End If
                Me.SendPropertyChanged("tbl_EnumValue7")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineAdmin_tbl_JournalMedicine", Storage:="_tbl_MedicineAdmin", ThisKey:="col_MedicineAdminID", OtherKey:="col_ID", IsForeignKey:=True, DeleteRule:="SET NULL")> _
    Public Property tbl_MedicineAdmin() As tbl_MedicineAdmin
        Get
            Return Me._tbl_MedicineAdmin.Entity
        End Get
        Set(ByVal value As tbl_MedicineAdmin)
            Dim previousValue As tbl_MedicineAdmin = Me._tbl_MedicineAdmin.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_MedicineAdmin.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_MedicineAdmin.Entity = Nothing
                    previousValue.tbl_JournalMedicines.Remove(Me)
                End If
                Me._tbl_MedicineAdmin.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalMedicines.Add(Me)
                    Me._col_MedicineAdminID = value.col_ID
                Else
                    Me._col_MedicineAdminID = Nothing
                End If
                Me.SendPropertyChanged("tbl_MedicineAdmin")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_JournalMedicine", Storage:="_tbl_User", ThisKey:="col_UserID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(ByVal value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_JournalMedicines.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalMedicines.Add(Me)
                    Me._col_UserID = value.col_ID
                Else
                    ' Non-nullable key: clearing the user sets col_UserID to 0, which OnSaving
                    ' then treats as unset on insert.
                    Me._col_UserID = CType(0, Integer)
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_JournalMedicine1", Storage:="_tbl_User1", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_User1() As tbl_User
        Get
            Return Me._tbl_User1.Entity
        End Get
        Set(ByVal value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User1.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_User1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_User1.Entity = Nothing
                    previousValue.tbl_JournalMedicines1.Remove(Me)
                End If
                Me._tbl_User1.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalMedicines1.Add(Me)
                    Me._col_ResponsibleUserID = value.col_ID
                Else
                    ' Clearing the responsible user leaves col_ResponsibleUserID at 0, since the
                    ' column cannot hold Nothing.
                    Me._col_ResponsibleUserID = CType(0, Integer)
                End If
                Me.SendPropertyChanged("tbl_User1")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_JournalMedicine2", Storage:="_tbl_User2", ThisKey:="col_AdministeredByUserID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_User2() As tbl_User
        Get
            Return Me._tbl_User2.Entity
        End Get
        Set(ByVal value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User2.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_User2.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_User2.Entity = Nothing
                    previousValue.tbl_JournalMedicines2.Remove(Me)
                End If
                Me._tbl_User2.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalMedicines2.Add(Me)
                    Me._col_AdministeredByUserID = value.col_ID
                Else
                    Me._col_AdministeredByUserID = Nothing
                End If
                Me.SendPropertyChanged("tbl_User2")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Journal_tbl_JournalMedicine", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Journal() As tbl_Journal
        Get
            Return Me._tbl_Journal.Entity
        End Get
        Set(ByVal value As tbl_Journal)
            Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Journal.Entity = Nothing
                    previousValue.tbl_JournalMedicines.Remove(Me)
                End If
                Me._tbl_Journal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalMedicines.Add(Me)
                    Me._col_JournalID = value.col_ID
                Else
                    ' Clearing the journal leaves col_JournalID at 0, and OnSaving then skips
                    ' every journal-based default.
                    Me._col_JournalID = CType(0, Integer)
                End If
                Me.SendPropertyChanged("tbl_Journal")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalDiagnosi_tbl_JournalMedicine", Storage:="_tbl_JournalDiagnosi", ThisKey:="col_JournalDiagnosisID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_JournalDiagnosi() As tbl_JournalDiagnosi
        Get
            Return Me._tbl_JournalDiagnosi.Entity
        End Get
        Set(ByVal value As tbl_JournalDiagnosi)
            Dim previousValue As tbl_JournalDiagnosi = Me._tbl_JournalDiagnosi.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_JournalDiagnosi.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_JournalDiagnosi.Entity = Nothing
                    previousValue.tbl_JournalMedicines.Remove(Me)
                End If
                Me._tbl_JournalDiagnosi.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalMedicines.Add(Me)
                    Me._col_JournalDiagnosisID = value.col_ID
                Else
                    Me._col_JournalDiagnosisID = Nothing
                End If
                Me.SendPropertyChanged("tbl_JournalDiagnosi")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Prescription_tbl_JournalMedicine", Storage:="_tbl_Prescription", ThisKey:="col_PrescriptionID", OtherKey:="col_ID", IsForeignKey:=True, DeleteRule:="CASCADE")> _
    Public Property tbl_Prescription() As tbl_Prescription
        Get
            ' Cancelled reads this prescription's status to decide whether the line counts as
            ' cancelled.
            Return Me._tbl_Prescription.Entity
        End Get
        Set(ByVal value As tbl_Prescription)
            Dim previousValue As tbl_Prescription = Me._tbl_Prescription.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Prescription.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Prescription.Entity = Nothing
                    previousValue.tbl_JournalMedicines.Remove(Me)
                End If
                Me._tbl_Prescription.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalMedicines.Add(Me)
                    Me._col_PrescriptionID = value.col_ID
                Else
                    Me._col_PrescriptionID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Prescription")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Sends the shared empty-name argument; the LINQ to SQL change tracker listens to
    ''' PropertyChanging to keep the row's original values before its first change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' A new argument per call carries the changed property's name for bindings and listeners.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Called by the EntitySet when a worklist row is added, so the child's back-reference points
    ''' here.
    ''' </summary>
    Private Sub attach_tbl_HospitaliseMedicineWorklists(ByVal entity As tbl_HospitaliseMedicineWorklist)
        Me.SendPropertyChanging()
        entity.tbl_JournalMedicine = Me
    End Sub

    ''' <summary>
    ''' Called when a worklist row is removed from the set; clears the child's back-reference.
    ''' </summary>
    Private Sub detach_tbl_HospitaliseMedicineWorklists(ByVal entity As tbl_HospitaliseMedicineWorklist)
        Me.SendPropertyChanging()
        entity.tbl_JournalMedicine = Nothing
    End Sub

End Class
