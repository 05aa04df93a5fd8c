' Gives a LINQ to SQL DataContext one read-only property per mapped entity type, covering the tbl_
' types and the View_ and vie_ types. Each property forwards to DataContext.GetTable(Of T) and
' returns a Table(Of T) that callers query, insert into and delete from. The properties keep no
' state of their own, so they can be read in any order and as often as needed. What they share is
' the owning context: its connection, its identity cache of loaded rows and its pending change
' set. Rows read through one property and changes queued through another are therefore written
' together by one SubmitChanges call on the same instance.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Utility
Imports System.Xml
Imports System.Reflection.Emit

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

#Region "Tables"
    ''' <summary>
    ''' Reading this property sends no SQL. GetTable only hands back the Table object, and a query
    ''' built on it reaches the database when it is enumerated, for example by For Each, ToList or
    ''' First.
    ''' </summary>
    Public ReadOnly Property tbl_MedicineOldPrices() As Table(Of tbl_MedicineOldPrice)
        Get
            ' GetTable throws InvalidOperationException when tbl_MedicineOldPrice is not mapped as
            ' a table in this context's mapping. A type without a table mapping therefore fails as
            ' soon as this getter runs, not later at SubmitChanges.
            Return Me.GetTable(Of tbl_MedicineOldPrice)()
        End Get
    End Property

    ''' <summary>
    ''' Each enumeration of a query built on this table sends its SQL again. When the same rows are
    ''' needed several times, call ToList once and reuse the list.
    ''' </summary>
    Public ReadOnly Property tbl_MedicinePackageTypes() As Table(Of tbl_MedicinePackageType)
        Get
            Return Me.GetTable(Of tbl_MedicinePackageType)()
        End Get
    End Property

    ''' <summary>
    ''' This context instance tracks the rows read through this table. A property change made on one
    ''' of them is written back by the next SubmitChanges on the same instance, and never by another
    ''' context.
    ''' </summary>
    Public ReadOnly Property tbl_MedicinePreparations() As Table(Of tbl_MedicinePreparation)
        Get
            Return Me.GetTable(Of tbl_MedicinePreparation)()
        End Get
    End Property

    ''' <summary>
    ''' A new tbl_MedicinePrescriptionCategory object is queued only when it is passed to
    ''' InsertOnSubmit on this table, and it reaches the database at the following SubmitChanges.
    ''' Creating the object alone queues nothing.
    ''' </summary>
    Public ReadOnly Property tbl_MedicinePrescriptionCategories() As Table(Of tbl_MedicinePrescriptionCategory)
        Get
            Return Me.GetTable(Of tbl_MedicinePrescriptionCategory)()
        End Get
    End Property

    ''' <summary>
    ''' DeleteOnSubmit marks a row that this context already tracks for removal. Passing an object
    ''' that this context has neither loaded nor attached throws InvalidOperationException.
    ''' </summary>
    Public ReadOnly Property tbl_MedicinePrescriptionDurations() As Table(Of tbl_MedicinePrescriptionDuration)
        Get
            Return Me.GetTable(Of tbl_MedicinePrescriptionDuration)()
        End Get
    End Property

    ''' <summary>
    ''' With object tracking on, a later query that returns a tbl_MedicinePrice with the same
    ''' primary key yields the instance already held. Unsaved edits on it are kept, and database
    ''' values are not reapplied unless Refresh is called.
    ''' </summary>
    Public ReadOnly Property tbl_MedicinePrices() As Table(Of tbl_MedicinePrice)
        Get
            Return Me.GetTable(Of tbl_MedicinePrice)()
        End Get
    End Property

    ''' <summary>
    ''' Where clauses on this table are translated to SQL, so they may only use members and methods
    ''' that LINQ to SQL can translate. An untranslatable call raises NotSupportedException when the
    ''' query runs, not when it is written.
    ''' </summary>
    Public ReadOnly Property tbl_MedicineProducers() As Table(Of tbl_MedicineProducer)
        Get
            Return Me.GetTable(Of tbl_MedicineProducer)()
        End Get
    End Property

    ''' <summary>
    ''' Count and Any over this table run as SQL aggregates. Checking whether rows exist therefore
    ''' does not load every tbl_MedicineSPC into memory.
    ''' </summary>
    Public ReadOnly Property tbl_MedicineSPCs() As Table(Of tbl_MedicineSPC)
        Get
            Return Me.GetTable(Of tbl_MedicineSPC)()
        End Get
    End Property

    ''' <summary>
    ''' Contains on a local list inside a query here becomes a SQL IN list with one parameter per
    ''' item. SQL Server rejects a command with more than 2100 parameters, so a longer list has to
    ''' be split.
    ''' </summary>
    Public ReadOnly Property tbl_MedicineSubstances() As Table(Of tbl_MedicineSubstance)
        Get
            Return Me.GetTable(Of tbl_MedicineSubstance)()
        End Get
    End Property

    ''' <summary>
    ''' A join between this table and another property of the same context runs as one SQL
    ''' statement. Mixing in a Table taken from a different DataContext instance makes the query
    ''' throw NotSupportedException.
    ''' </summary>
    Public ReadOnly Property tbl_MedicineSubstanceRefs() As Table(Of tbl_MedicineSubstanceRef)
        Get
            Return Me.GetTable(Of tbl_MedicineSubstanceRef)()
        End Get
    End Property

    ''' <summary>
    ''' String comparisons in queries on this table are done by the database. Their case and accent
    ''' rules therefore follow the column collation, not .NET string comparison.
    ''' </summary>
    Public ReadOnly Property tbl_MedicineSubstanceStrengths() As Table(Of tbl_MedicineSubstanceStrength)
        Get
            Return Me.GetTable(Of tbl_MedicineSubstanceStrength)()
        End Get
    End Property

    ''' <summary>
    ''' When no row matches, First throws InvalidOperationException while FirstOrDefault returns
    ''' Nothing. Choose between them by whether a missing row is expected.
    ''' </summary>
    Public ReadOnly Property tbl_MedicineTypes() As Table(Of tbl_MedicineType)
        Get
            Return Me.GetTable(Of tbl_MedicineType)()
        End Get
    End Property

    ''' <summary>
    ''' Assigning a TextWriter to the context's Log property writes the SQL generated for queries on
    ''' this table. That shows what a given LINQ expression over tbl_MedicineUnit turned into.
    ''' </summary>
    Public ReadOnly Property tbl_MedicineUnits() As Table(Of tbl_MedicineUnit)
        Get
            Return Me.GetTable(Of tbl_MedicineUnit)()
        End Get
    End Property

    ''' <summary>
    ''' AsEnumerable ends SQL translation. Every operator after it runs in memory over all rows that
    ''' the part before it returned.
    ''' </summary>
    Public ReadOnly Property tbl_MedicineVaccineInfos() As Table(Of tbl_MedicineVaccineInfo)
        Get
            Return Me.GetTable(Of tbl_MedicineVaccineInfo)()
        End Get
    End Property

    ''' <summary>
    ''' In a context created with ObjectTrackingEnabled set to False, rows from this table are
    ''' read-only and SubmitChanges throws. That setting also skips the identity cache, which suits
    ''' display-only reads.
    ''' </summary>
    Public ReadOnly Property tbl_MedicineWithdrawalPeriods() As Table(Of tbl_MedicineWithdrawalPeriod)
        Get
            Return Me.GetTable(Of tbl_MedicineWithdrawalPeriod)()
        End Get
    End Property

    ''' <summary>
    ''' The property has no setter, so callers cannot replace the Table reference. The rows it
    ''' exposes can still be queried, inserted and deleted.
    ''' </summary>
    Public ReadOnly Property tbl_MedicineWithdrawalPeriodTypes() As Table(Of tbl_MedicineWithdrawalPeriodType)
        Get
            Return Me.GetTable(Of tbl_MedicineWithdrawalPeriodType)()
        End Get
    End Property

    ''' <summary>
    ''' A DataContext instance is not thread-safe. This table, like every other one here, should be
    ''' used only by the thread that works with the owning context.
    ''' </summary>
    Public ReadOnly Property tbl_MyClinicLogins() As Table(Of tbl_MyClinicLogin)
        Get
            Return Me.GetTable(Of tbl_MyClinicLogin)()
        End Get
    End Property

    ''' <summary>
    ''' Changes queued on this table and on other tables of the same context are sent by one
    ''' SubmitChanges call. When no transaction is already open, that call wraps them in a single
    ''' transaction and rolls all of them back if any statement fails.
    ''' </summary>
    Public ReadOnly Property tbl_MyClinicStandardMessageReplies() As Table(Of tbl_MyClinicStandardMessageReply)
        Get
            Return Me.GetTable(Of tbl_MyClinicStandardMessageReply)()
        End Get
    End Property

    ''' <summary>
    ''' If another user changed a tbl_MyClinicStatistic row after it was read, SubmitChanges can
    ''' raise ChangeConflictException for members mapped with update checks. The context's
    ''' ChangeConflicts collection then lists the rows that clashed.
    ''' </summary>
    Public ReadOnly Property tbl_MyClinicStatistics() As Table(Of tbl_MyClinicStatistic)
        Get
            Return Me.GetTable(Of tbl_MyClinicStatistic)()
        End Get
    End Property

    ''' <summary>
    ''' InsertAllOnSubmit queues a whole sequence of tbl_Offer objects in one call. SubmitChanges
    ''' still inserts them with one statement per row.
    ''' </summary>
    Public ReadOnly Property tbl_Offers() As Table(Of tbl_Offer)
        Get
            Return Me.GetTable(Of tbl_Offer)()
        End Get
    End Property

    ''' <summary>
    ''' Attach lets this context track a tbl_OfferBillSub that was built elsewhere. An object that
    ''' was loaded by another context can make Attach throw NotSupportedException.
    ''' </summary>
    Public ReadOnly Property tbl_OfferBillSubs() As Table(Of tbl_OfferBillSub)
        Get
            Return Me.GetTable(Of tbl_OfferBillSub)()
        End Get
    End Property

    ''' <summary>
    ''' GetOriginalEntityState returns a copy of a tracked row as it was when read, and
    ''' GetModifiedMembers lists the members changed since then. Together they show what
    ''' SubmitChanges will write.
    ''' </summary>
    Public ReadOnly Property tbl_OfferMedicines() As Table(Of tbl_OfferMedicine)
        Get
            Return Me.GetTable(Of tbl_OfferMedicine)()
        End Get
    End Property

    ''' <summary>
    ''' Skip and Take on an ordered query become SQL paging, so the offset and page size are applied
    ''' on the server. Without OrderBy, the row order within each page is not defined.
    ''' </summary>
    Public ReadOnly Property tbl_OfferSaleLines() As Table(Of tbl_OfferSaleLine)
        Get
            Return Me.GetTable(Of tbl_OfferSaleLine)()
        End Get
    End Property

    ''' <summary>
    ''' If tbl_OpeningVetStd has members mapped as database generated, SubmitChanges reads their
    ''' values back into the object after the insert. Those members do not hold the stored values
    ''' before that call.
    ''' </summary>
    Public ReadOnly Property tbl_OpeningVetStds() As Table(Of tbl_OpeningVetStd)
        Get
            Return Me.GetTable(Of tbl_OpeningVetStd)()
        End Get
    End Property

    ''' <summary>
    ''' If tbl_Partner has association members, reading them on each row of a large result can run
    ''' one extra query per row while deferred loading is on. DataLoadOptions.LoadWith, assigned
    ''' before the context's first query, loads them together instead.
    ''' </summary>
    Public ReadOnly Property tbl_Partners() As Table(Of tbl_Partner)
        Get
            Return Me.GetTable(Of tbl_Partner)()
        End Get
    End Property

    ''' <summary>
    ''' Refresh on the context with RefreshMode.OverwriteCurrentValues reloads a tracked
    ''' tbl_PartnerMessage from the database and discards its in-memory edits.
    ''' </summary>
    Public ReadOnly Property tbl_PartnerMessages() As Table(Of tbl_PartnerMessage)
        Get
            Return Me.GetTable(Of tbl_PartnerMessage)()
        End Get
    End Property

    ''' <summary>
    ''' For a query here that runs often with different parameter values, CompiledQuery.Compile
    ''' keeps its translation, so the expression is not translated again on every call.
    ''' </summary>
    Public ReadOnly Property tbl_PartnerOrders() As Table(Of tbl_PartnerOrder)
        Get
            Return Me.GetTable(Of tbl_PartnerOrder)()
        End Get
    End Property

    ''' <summary>
    ''' Select into an anonymous type or a new non-entity object fetches only the chosen columns.
    ''' The resulting objects are not tracked, so edits to them are never saved.
    ''' </summary>
    Public ReadOnly Property tbl_PartnerOrderInfos() As Table(Of tbl_PartnerOrderInfo)
        Get
            Return Me.GetTable(Of tbl_PartnerOrderInfo)()
        End Get
    End Property

    ''' <summary>
    ''' A NULL in a column mapped to a non-nullable value-type member cannot be assigned. Reading
    ''' that row then fails with InvalidOperationException partway through the results.
    ''' </summary>
    Public ReadOnly Property tbl_PartnerSubs() As Table(Of tbl_PartnerSub)
        Get
            Return Me.GetTable(Of tbl_PartnerSub)()
        End Get
    End Property

    ''' <summary>
    ''' ExecuteQuery(Of tbl_PaymentImport) runs raw SQL and maps its columns by name onto this type.
    ''' With tracking on, the rows it returns join the same identity cache as rows read through this
    ''' property.
    ''' </summary>
    Public ReadOnly Property tbl_PaymentImports() As Table(Of tbl_PaymentImport)
        Get
            Return Me.GetTable(Of tbl_PaymentImport)()
        End Get
    End Property

    ''' <summary>
    ''' GetChangeSet on the context lists the tbl_PayTerminalAdminLog objects waiting to be
    ''' inserted, updated or deleted before SubmitChanges sends them.
    ''' </summary>
    Public ReadOnly Property tbl_PayTerminalAdminLogs() As Table(Of tbl_PayTerminalAdminLog)
        Get
            Return Me.GetTable(Of tbl_PayTerminalAdminLog)()
        End Get
    End Property

    ''' <summary>
    ''' After DeleteOnSubmit and SubmitChanges, the row is gone from the database. The object itself
    ''' stays in memory but is no longer tracked.
    ''' </summary>
    Public ReadOnly Property tbl_PayTerminalTransactionLogs() As Table(Of tbl_PayTerminalTransactionLog)
        Get
            Return Me.GetTable(Of tbl_PayTerminalTransactionLog)()
        End Get
    End Property

    ''' <summary>
    ''' Changes queued on this table live only in the context instance. They are lost if the context
    ''' is disposed before SubmitChanges.
    ''' </summary>
    Public ReadOnly Property tbl_PensionBookings() As Table(Of tbl_PensionBooking)
        Get
            Return Me.GetTable(Of tbl_PensionBooking)()
        End Get
    End Property

    ''' <summary>
    ''' Where conditions placed before ToList go into the SQL WHERE clause. Filtering before
    ''' materializing therefore keeps unneeded tbl_PensionJournal rows from being transferred at
    ''' all.
    ''' </summary>
    Public ReadOnly Property tbl_PensionJournals() As Table(Of tbl_PensionJournal)
        Get
            Return Me.GetTable(Of tbl_PensionJournal)()
        End Get
    End Property

    Public ReadOnly Property tbl_PentionEMailTemps() As Table(Of tbl_PentionEMailTemp)
        Get
            Return Me.GetTable(Of tbl_PentionEMailTemp)()
        End Get
    End Property

    ''' <summary>
    ''' SingleOrDefault returns Nothing when no row matches but throws InvalidOperationException
    ''' when two or more rows match. It only fits filters on a unique key.
    ''' </summary>
    Public ReadOnly Property tbl_PentionSystems() As Table(Of tbl_PentionSystem)
        Get
            Return Me.GetTable(Of tbl_PentionSystem)()
        End Get
    End Property

    Public ReadOnly Property tbl_PentionTreatments() As Table(Of tbl_PentionTreatment)
        Get
            Return Me.GetTable(Of tbl_PentionTreatment)()
        End Get
    End Property

    ''' <summary>
    ''' The property is named tbl_PLSies while its row type is tbl_PLSY. Queries start from the
    ''' property, and new rows are created as tbl_PLSY objects.
    ''' </summary>
    Public ReadOnly Property tbl_PLSies() As Table(Of tbl_PLSY)
        Get
            Return Me.GetTable(Of tbl_PLSY)()
        End Get
    End Property

    ''' <summary>
    ''' OrderBy and ThenBy on this table sort in SQL under the database collation. Sorting after
    ''' ToList sorts in memory with .NET comparison rules.
    ''' </summary>
    Public ReadOnly Property tbl_PriceGroups() As Table(Of tbl_PriceGroup)
        Get
            Return Me.GetTable(Of tbl_PriceGroup)()
        End Get
    End Property

    ''' <summary>
    ''' Sum of a non-nullable numeric member over an empty filtered set fails, because SQL returns
    ''' NULL. Casting the member to a nullable type inside Sum yields Nothing instead.
    ''' </summary>
    Public ReadOnly Property tbl_TelmezoJournals() As Table(Of tbl_TelmezoJournal)
        Get
            Return Me.GetTable(Of tbl_TelmezoJournal)()
        End Get
    End Property

    Public ReadOnly Property tbl_TelmezoParodTooths() As Table(Of tbl_TelmezoParodTooth)
        Get
            Return Me.GetTable(Of tbl_TelmezoParodTooth)()
        End Get
    End Property

    Public ReadOnly Property tbl_TelmezoRegularTooths() As Table(Of tbl_TelmezoRegularTooth)
        Get
            Return Me.GetTable(Of tbl_TelmezoRegularTooth)()
        End Get
    End Property

    ''' <summary>
    ''' Calling SubmitChanges after every InsertOnSubmit opens one transaction per row. Queueing
    ''' several rows and submitting once sends them inside one transaction.
    ''' </summary>
    Public ReadOnly Property tbl_ProgLogs() As Table(Of tbl_ProgLog)
        Get
            Return Me.GetTable(Of tbl_ProgLog)()
        End Get
    End Property

    ''' <summary>
    ''' GetCommand on the context, given a query over this table, returns the generated SQL and its
    ''' parameters without running it.
    ''' </summary>
    Public ReadOnly Property tbl_Queries() As Table(Of tbl_Query)
        Get
            Return Me.GetTable(Of tbl_Query)()
        End Get
    End Property

    ''' <summary>
    ''' Local variables captured in a query here are sent as SQL parameters and read at enumeration.
    ''' Changing such a variable after building the query but before enumerating it changes the
    ''' result.
    ''' </summary>
    Public ReadOnly Property tbl_QueryBuilderViewDefinitions() As Table(Of tbl_QueryBuilderViewDefinition)
        Get
            Return Me.GetTable(Of tbl_QueryBuilderViewDefinition)()
        End Get
    End Property

    Public ReadOnly Property tbl_RadAnatomyLevel1s() As Table(Of tbl_RadAnatomyLevel1)
        Get
            Return Me.GetTable(Of tbl_RadAnatomyLevel1)()
        End Get
    End Property

    ''' <summary>
    ''' Each Where or Select on this table returns a new IQueryable without running anything.
    ''' Callers can keep composing a query built from this property before it finally executes.
    ''' </summary>
    Public ReadOnly Property tbl_RadAnatomyLevel2s() As Table(Of tbl_RadAnatomyLevel2)
        Get
            Return Me.GetTable(Of tbl_RadAnatomyLevel2)()
        End Get
    End Property

    ''' <summary>
    ''' After ChangeConflictException, ResolveAll on ChangeConflicts with KeepChanges,
    ''' KeepCurrentValues or OverwriteCurrentValues settles every conflicting row. SubmitChanges can
    ''' then be called again.
    ''' </summary>
    Public ReadOnly Property tbl_RadExaminations() As Table(Of tbl_RadExamination)
        Get
            Return Me.GetTable(Of tbl_RadExamination)()
        End Get
    End Property

    ''' <summary>
    ''' SubmitChanges(ConflictMode.ContinueOnConflict) tries every pending change on this and the
    ''' other tables and reports all conflicts at the end. The default, FailOnFirstConflict, stops
    ''' at the first conflict.
    ''' </summary>
    Public ReadOnly Property tbl_RadExaminationPriceJournals() As Table(Of tbl_RadExaminationPriceJournal)
        Get
            Return Me.GetTable(Of tbl_RadExaminationPriceJournal)()
        End Get
    End Property

    ''' <summary>
    ''' The property is named tbl_radiologyAnamnesis while its row type is tbl_radiologyAnamnesi.
    ''' New objects are created under the type name.
    ''' </summary>
    Public ReadOnly Property tbl_radiologyAnamnesis() As Table(Of tbl_radiologyAnamnesi)
        Get
            Return Me.GetTable(Of tbl_radiologyAnamnesi)()
        End Get
    End Property

    Public ReadOnly Property tbl_RadiologyDiagnosisAndTreatments() As Table(Of tbl_RadiologyDiagnosisAndTreatment)
        Get
            Return Me.GetTable(Of tbl_RadiologyDiagnosisAndTreatment)()
        End Get
    End Property

    ''' <summary>
    ''' Updating a tracked row sends only its changed members in the UPDATE statement. Members left
    ''' unchanged are not written.
    ''' </summary>
    Public ReadOnly Property tbl_RadiologyJournals() As Table(Of tbl_RadiologyJournal)
        Get
            Return Me.GetTable(Of tbl_RadiologyJournal)()
        End Get
    End Property

    Public ReadOnly Property tbl_RadiologyModaleties() As Table(Of tbl_RadiologyModalety)
        Get
            Return Me.GetTable(Of tbl_RadiologyModalety)()
        End Get
    End Property

    Public ReadOnly Property tbl_RadiologyModAndSurveyFindings() As Table(Of tbl_RadiologyModAndSurveyFinding)
        Get
            Return Me.GetTable(Of tbl_RadiologyModAndSurveyFinding)()
        End Get
    End Property

    ''' <summary>
    ''' Take(1) and First both add TOP to the SQL, so only one tbl_RadiologyModPro row is read.
    ''' </summary>
    Public ReadOnly Property tbl_RadiologyModPros() As Table(Of tbl_RadiologyModPro)
        Get
            Return Me.GetTable(Of tbl_RadiologyModPro)()
        End Get
    End Property

    ''' <summary>
    ''' Attach with asModified True throws InvalidOperationException unless the type has a version
    ''' member or no update checks, because the original values are then unknown.
    ''' </summary>
    Public ReadOnly Property tbl_RadiologyProjections() As Table(Of tbl_RadiologyProjection)
        Get
            Return Me.GetTable(Of tbl_RadiologyProjection)()
        End Get
    End Property

    ''' <summary>
    ''' GetTable finds the table through the mapping of tbl_RadiologyVStoreUsernameAndPassword.
    ''' Queries through this property and through a direct GetTable call on the same context are
    ''' equivalent.
    ''' </summary>
    Public ReadOnly Property tbl_RadiologyVStoreUsernameAndPasswords() As Table(Of tbl_RadiologyVStoreUsernameAndPassword)
        Get
            Return Me.GetTable(Of tbl_RadiologyVStoreUsernameAndPassword)()
        End Get
    End Property

    ''' <summary>
    ''' If another process deleted a row after this context read it, the cached object remains.
    ''' SubmitChanges on an update to that row finds no match and raises ChangeConflictException.
    ''' </summary>
    Public ReadOnly Property tbl_RadiologyWorklists() As Table(Of tbl_RadiologyWorklist)
        Get
            Return Me.GetTable(Of tbl_RadiologyWorklist)()
        End Get
    End Property

    ''' <summary>
    ''' The table is resolved from the generic type argument. The database table name comes from
    ''' tbl_RadModality's mapping, not from this property's name.
    ''' </summary>
    Public ReadOnly Property tbl_RadModalities() As Table(Of tbl_RadModality)
        Get
            Return Me.GetTable(Of tbl_RadModality)()
        End Get
    End Property

    ''' <summary>
    ''' When the context's connection is closed, a query here opens it and closes it again once the
    ''' results are read. A connection that the caller opened stays open.
    ''' </summary>
    Public ReadOnly Property tbl_RadModalityTypes() As Table(Of tbl_RadModalityType)
        Get
            Return Me.GetTable(Of tbl_RadModalityType)()
        End Get
    End Property

    ''' <summary>
    ''' Enumerating a second query while the reader of a first one on the same connection is still
    ''' open needs MultipleActiveResultSets in the connection string. Otherwise it fails because a
    ''' reader is already open.
    ''' </summary>
    Public ReadOnly Property tbl_RadOrders() As Table(Of tbl_RadOrder)
        Get
            Return Me.GetTable(Of tbl_RadOrder)()
        End Get
    End Property

    ''' <summary>
    ''' DeleteOnSubmit deletes only the objects passed to it. Rows in other tables that refer to a
    ''' tbl_RadOrderSub stay, and a foreign key on them can make the database reject the delete.
    ''' </summary>
    Public ReadOnly Property tbl_RadOrderSubs() As Table(Of tbl_RadOrderSub)
        Get
            Return Me.GetTable(Of tbl_RadOrderSub)()
        End Get
    End Property

    ''' <summary>
    ''' A Join between this table and another becomes an SQL inner join, which drops rows that have
    ''' no match on the other side. Group Join with DefaultIfEmpty gives an outer join.
    ''' </summary>
    Public ReadOnly Property tbl_RadResults() As Table(Of tbl_RadResult)
        Get
            Return Me.GetTable(Of tbl_RadResult)()
        End Get
    End Property

    Public ReadOnly Property tbl_RadResultSubs() As Table(Of tbl_RadResultSub)
        Get
            Return Me.GetTable(Of tbl_RadResultSub)()
        End Get
    End Property

    ''' <summary>
    ''' Wrapping SubmitChanges and other database work in a TransactionScope makes changes to this
    ''' table commit or roll back together with that work.
    ''' </summary>
    Public ReadOnly Property tbl_ReferralSubs() As Table(Of tbl_ReferralSub)
        Get
            Return Me.GetTable(Of tbl_ReferralSub)()
        End Get
    End Property

    Public ReadOnly Property tbl_ReminderGroups() As Table(Of tbl_ReminderGroup)
        Get
            Return Me.GetTable(Of tbl_ReminderGroup)()
        End Get
    End Property

    ''' <summary>
    ''' A tbl_ReminderLetter obtained from another DataContext is not tracked here, so this
    ''' context's SubmitChanges does not save its edits.
    ''' </summary>
    Public ReadOnly Property tbl_ReminderLetters() As Table(Of tbl_ReminderLetter)
        Get
            Return Me.GetTable(Of tbl_ReminderLetter)()
        End Get
    End Property

    Public ReadOnly Property tbl_ReminderPriceJournals() As Table(Of tbl_ReminderPriceJournal)
        Get
            Return Me.GetTable(Of tbl_ReminderPriceJournal)()
        End Get
    End Property

    ''' <summary>
    ''' StartsWith, EndsWith and Contains on string members in a query here are translated into SQL
    ''' LIKE patterns.
    ''' </summary>
    Public ReadOnly Property tbl_ReportLayouts() As Table(Of tbl_ReportLayout)
        Get
            Return Me.GetTable(Of tbl_ReportLayout)()
        End Get
    End Property

    ''' <summary>
    ''' Any with a predicate on this table becomes an EXISTS test in SQL, which stops at the first
    ''' matching row.
    ''' </summary>
    Public ReadOnly Property tbl_ReportLayoutBands() As Table(Of tbl_ReportLayoutBand)
        Get
            Return Me.GetTable(Of tbl_ReportLayoutBand)()
        End Get
    End Property

    Public ReadOnly Property tbl_ReportLayoutBandProperties() As Table(Of tbl_ReportLayoutBandProperty)
        Get
            Return Me.GetTable(Of tbl_ReportLayoutBandProperty)()
        End Get
    End Property

    ''' <summary>
    ''' If tbl_ReportLayoutControl is part of an inheritance mapping, GetTable accepts only the root
    ''' type, and OfType narrows queries to a subtype.
    ''' </summary>
    Public ReadOnly Property tbl_ReportLayoutControls() As Table(Of tbl_ReportLayoutControl)
        Get
            Return Me.GetTable(Of tbl_ReportLayoutControl)()
        End Get
    End Property

    Public ReadOnly Property tbl_ReportLayoutControlProperties() As Table(Of tbl_ReportLayoutControlProperty)
        Get
            Return Me.GetTable(Of tbl_ReportLayoutControlProperty)()
        End Get
    End Property

    Public ReadOnly Property tbl_ReportLayoutControlTypes() As Table(Of tbl_ReportLayoutControlType)
        Get
            Return Me.GetTable(Of tbl_ReportLayoutControlType)()
        End Get
    End Property

    ''' <summary>
    ''' Only the context keeps state, not this property, so reading it repeatedly inside a loop
    ''' costs no database access.
    ''' </summary>
    Public ReadOnly Property tbl_ReportLayoutProperties() As Table(Of tbl_ReportLayoutProperty)
        Get
            Return Me.GetTable(Of tbl_ReportLayoutProperty)()
        End Get
    End Property

    Public ReadOnly Property tbl_ReportLayoutTypes() As Table(Of tbl_ReportLayoutType)
        Get
            Return Me.GetTable(Of tbl_ReportLayoutType)()
        End Get
    End Property

    Public ReadOnly Property tbl_ReportSettings() As Table(Of tbl_ReportSetting)
        Get
            Return Me.GetTable(Of tbl_ReportSetting)()
        End Get
    End Property

    ''' <summary>
    ''' Union and Concat of queries on this table are translated into SQL UNION and UNION ALL, so
    ''' duplicates are removed by the database in the first case only.
    ''' </summary>
    Public ReadOnly Property tbl_Requisitions() As Table(Of tbl_Requisition)
        Get
            Return Me.GetTable(Of tbl_Requisition)()
        End Get
    End Property

    ''' <summary>
    ''' Calls that LINQ to SQL cannot translate are allowed in the final Select. There they run on
    ''' the client after the rows are read, while the same calls in Where throw.
    ''' </summary>
    Public ReadOnly Property tbl_Resources() As Table(Of tbl_Resource)
        Get
            Return Me.GetTable(Of tbl_Resource)()
        End Get
    End Property

    ''' <summary>
    ''' Objects queued with InsertOnSubmit do not appear in queries until SubmitChanges, because
    ''' queries read the database, not the pending change set.
    ''' </summary>
    Public ReadOnly Property tbl_RosterAppointmentsChangelogs() As Table(Of tbl_RosterAppointmentsChangelog)
        Get
            Return Me.GetTable(Of tbl_RosterAppointmentsChangelog)()
        End Get
    End Property

    Public ReadOnly Property tbl_RosterConfigurations() As Table(Of tbl_RosterConfiguration)
        Get
            Return Me.GetTable(Of tbl_RosterConfiguration)()
        End Get
    End Property

    Public ReadOnly Property tbl_RosterEmployeeDelegates() As Table(Of tbl_RosterEmployeeDelegate)
        Get
            Return Me.GetTable(Of tbl_RosterEmployeeDelegate)()
        End Get
    End Property

    ''' <summary>
    ''' DateTime.Now inside a query here is translated into a server-side date function, so the time
    ''' comes from the database clock rather than the client.
    ''' </summary>
    Public ReadOnly Property tbl_RosterEmployeeDepartments() As Table(Of tbl_RosterEmployeeDepartment)
        Get
            Return Me.GetTable(Of tbl_RosterEmployeeDepartment)()
        End Get
    End Property

    Public ReadOnly Property tbl_RosterEmployeeFunctions() As Table(Of tbl_RosterEmployeeFunction)
        Get
            Return Me.GetTable(Of tbl_RosterEmployeeFunction)()
        End Get
    End Property

    ''' <summary>
    ''' A long-lived context keeps every distinct row it has read in its identity cache. Memory
    ''' therefore grows with each new tbl_RosterEmployee loaded through it.
    ''' </summary>
    Public ReadOnly Property tbl_RosterEmployees() As Table(Of tbl_RosterEmployee)
        Get
            Return Me.GetTable(Of tbl_RosterEmployee)()
        End Get
    End Property

    Public ReadOnly Property tbl_RosterFunctionDelegates() As Table(Of tbl_RosterFunctionDelegate)
        Get
            Return Me.GetTable(Of tbl_RosterFunctionDelegate)()
        End Get
    End Property

    ''' <summary>
    ''' Queries on this table are bounded by the context's CommandTimeout. A command that runs
    ''' longer fails with SqlException.
    ''' </summary>
    Public ReadOnly Property tbl_RosterFunctions() As Table(Of tbl_RosterFunction)
        Get
            Return Me.GetTable(Of tbl_RosterFunction)()
        End Get
    End Property

    ''' <summary>
    ''' Large text or binary columns are fetched with every row unless the member is mapped as delay
    ''' loaded or the query selects only other columns.
    ''' </summary>
    Public ReadOnly Property tbl_RTFDocumentContents() As Table(Of tbl_RTFDocumentContent)
        Get
            Return Me.GetTable(Of tbl_RTFDocumentContent)()
        End Get
    End Property

    Public ReadOnly Property tbl_RTFDocumentMetaDatas() As Table(Of tbl_RTFDocumentMetaData)
        Get
            Return Me.GetTable(Of tbl_RTFDocumentMetaData)()
        End Get
    End Property

    Public ReadOnly Property tbl_RTFTemplateContents() As Table(Of tbl_RTFTemplateContent)
        Get
            Return Me.GetTable(Of tbl_RTFTemplateContent)()
        End Get
    End Property

    Public ReadOnly Property tbl_RTFTemplateDepartments() As Table(Of tbl_RTFTemplateDepartment)
        Get
            Return Me.GetTable(Of tbl_RTFTemplateDepartment)()
        End Get
    End Property

    Public ReadOnly Property tbl_RTFTemplateMetaDatas() As Table(Of tbl_RTFTemplateMetaData)
        Get
            Return Me.GetTable(Of tbl_RTFTemplateMetaData)()
        End Get
    End Property

    ''' <summary>
    ''' The property is named tbl_RTFTemplateSpecies while its row type is tbl_RTFTemplateSpecy.
    ''' Queries use the property name and new objects the type name.
    ''' </summary>
    Public ReadOnly Property tbl_RTFTemplateSpecies() As Table(Of tbl_RTFTemplateSpecy)
        Get
            Return Me.GetTable(Of tbl_RTFTemplateSpecy)()
        End Get
    End Property

    ''' <summary>
    ''' Sum in a query here totals the rows in SQL over the column's own type. Summing after ToList
    ''' instead adds the values in .NET after every row has been read.
    ''' </summary>
    Public ReadOnly Property tbl_Sales() As Table(Of tbl_Sale)
        Get
            Return Me.GetTable(Of tbl_Sale)()
        End Get
    End Property

    Public ReadOnly Property tbl_SaleItems() As Table(Of tbl_SaleItem)
        Get
            Return Me.GetTable(Of tbl_SaleItem)()
        End Get
    End Property

    Public ReadOnly Property tbl_SaleItemGroups() As Table(Of tbl_SaleItemGroup)
        Get
            Return Me.GetTable(Of tbl_SaleItemGroup)()
        End Get
    End Property

    ''' <summary>
    ''' GroupBy followed by an aggregate is translated into SQL GROUP BY. Enumerating each group's
    ''' elements instead can issue one more query per group.
    ''' </summary>
    Public ReadOnly Property tbl_Samples() As Table(Of tbl_Sample)
        Get
            Return Me.GetTable(Of tbl_Sample)()
        End Get
    End Property

    Public ReadOnly Property tbl_SampleAreas() As Table(Of tbl_SampleArea)
        Get
            Return Me.GetTable(Of tbl_SampleArea)()
        End Get
    End Property

    Public ReadOnly Property tbl_SampleNormalRanges() As Table(Of tbl_SampleNormalRange)
        Get
            Return Me.GetTable(Of tbl_SampleNormalRange)()
        End Get
    End Property

    Public ReadOnly Property tbl_SampleSubs() As Table(Of tbl_SampleSub)
        Get
            Return Me.GetTable(Of tbl_SampleSub)()
        End Get
    End Property

    Public ReadOnly Property tbl_SampleTempResults() As Table(Of tbl_SampleTempResult)
        Get
            Return Me.GetTable(Of tbl_SampleTempResult)()
        End Get
    End Property

    ''' <summary>
    ''' LINQ to SQL has no call that detaches a single object. A tbl_SentralLabProject read here
    ''' stays tied to this context until the context itself is no longer used.
    ''' </summary>
    Public ReadOnly Property tbl_SentralLabProjects() As Table(Of tbl_SentralLabProject)
        Get
            Return Me.GetTable(Of tbl_SentralLabProject)()
        End Get
    End Property

    Public ReadOnly Property tbl_SettingForms() As Table(Of tbl_SettingForm)
        Get
            Return Me.GetTable(Of tbl_SettingForm)()
        End Get
    End Property

    Public ReadOnly Property tbl_SettingLayouts() As Table(Of tbl_SettingLayout)
        Get
            Return Me.GetTable(Of tbl_SettingLayout)()
        End Get
    End Property

    ''' <summary>
    ''' SubmitChanges throws when asked to insert, update or delete a type whose mapping has no
    ''' primary key member, so writing through this table depends on tbl_SettingUser's key mapping.
    ''' </summary>
    Public ReadOnly Property tbl_SettingUsers() As Table(Of tbl_SettingUser)
        Get
            Return Me.GetTable(Of tbl_SettingUser)()
        End Get
    End Property

    Public ReadOnly Property tbl_SettingUserControlTypes() As Table(Of tbl_SettingUserControlType)
        Get
            Return Me.GetTable(Of tbl_SettingUserControlType)()
        End Get
    End Property

    Public ReadOnly Property tbl_SmsMessages() As Table(Of tbl_SmsMessage)
        Get
            Return Me.GetTable(Of tbl_SmsMessage)()
        End Get
    End Property

    ''' <summary>
    ''' The property and its row type share the exact name tbl_SmsStatus, without the plural form
    ''' the other properties use.
    ''' </summary>
    Public ReadOnly Property tbl_SmsStatus() As Table(Of tbl_SmsStatus)
        Get
            Return Me.GetTable(Of tbl_SmsStatus)()
        End Get
    End Property

    Public ReadOnly Property tbl_SmsTypes() As Table(Of tbl_SmsType)
        Get
            Return Me.GetTable(Of tbl_SmsType)()
        End Get
    End Property

    Public ReadOnly Property tbl_SMSUsers() As Table(Of tbl_SMSUser)
        Get
            Return Me.GetTable(Of tbl_SMSUser)()
        End Get
    End Property

    Public ReadOnly Property tbl_StandardLetters() As Table(Of tbl_StandardLetter)
        Get
            Return Me.GetTable(Of tbl_StandardLetter)()
        End Get
    End Property

    Public ReadOnly Property tbl_StopWatchConfigurations() As Table(Of tbl_StopWatchConfiguration)
        Get
            Return Me.GetTable(Of tbl_StopWatchConfiguration)()
        End Get
    End Property

    Public ReadOnly Property tbl_StopWatchLogs() As Table(Of tbl_StopWatchLog)
        Get
            Return Me.GetTable(Of tbl_StopWatchLog)()
        End Get
    End Property

    ''' <summary>
    ''' A filter can be built up step by step by assigning query = query.Where(...) repeatedly.
    ''' Every call adds one more AND condition to the final SQL.
    ''' </summary>
    Public ReadOnly Property tbl_StoreAdjusts() As Table(Of tbl_StoreAdjust)
        Get
            Return Me.GetTable(Of tbl_StoreAdjust)()
        End Get
    End Property

    Public ReadOnly Property tbl_StoreOrders() As Table(Of tbl_StoreOrder)
        Get
            Return Me.GetTable(Of tbl_StoreOrder)()
        End Get
    End Property

    Public ReadOnly Property tbl_StoreSuppliers() As Table(Of tbl_StoreSupplier)
        Get
            Return Me.GetTable(Of tbl_StoreSupplier)()
        End Get
    End Property

    Public ReadOnly Property tbl_StoreSupplierBarcodes() As Table(Of tbl_StoreSupplierBarcode)
        Get
            Return Me.GetTable(Of tbl_StoreSupplierBarcode)()
        End Get
    End Property

    Public ReadOnly Property tbl_Systems() As Table(Of tbl_System)
        Get
            Return Me.GetTable(Of tbl_System)()
        End Get
    End Property

    Public ReadOnly Property tbl_TaskNotifications() As Table(Of tbl_TaskNotification)
        Get
            Return Me.GetTable(Of tbl_TaskNotification)()
        End Get
    End Property

    Public ReadOnly Property tbl_TaxGroups() As Table(Of tbl_TaxGroup)
        Get
            Return Me.GetTable(Of tbl_TaxGroup)()
        End Get
    End Property

    Public ReadOnly Property tbl_TaxGroupPeriods() As Table(Of tbl_TaxGroupPeriod)
        Get
            Return Me.GetTable(Of tbl_TaxGroupPeriod)()
        End Get
    End Property

    ''' <summary>
    ''' ToArray, ToList and ToDictionary each read all matching rows in one pass. ToDictionary
    ''' throws ArgumentException when two rows produce the same key.
    ''' </summary>
    Public ReadOnly Property tbl_Temps() As Table(Of tbl_Temp)
        Get
            Return Me.GetTable(Of tbl_Temp)()
        End Get
    End Property

    Public ReadOnly Property tbl_TestComputerNames() As Table(Of tbl_TestComputerName)
        Get
            Return Me.GetTable(Of tbl_TestComputerName)()
        End Get
    End Property

    ''' <summary>
    ''' An open query holds its reader until it is fully read or disposed. Leaving a For Each early
    ''' still releases it, because For Each disposes the enumerator.
    ''' </summary>
    Public ReadOnly Property tbl_TimeReservations() As Table(Of tbl_TimeReservation)
        Get
            Return Me.GetTable(Of tbl_TimeReservation)()
        End Get
    End Property

    Public ReadOnly Property tbl_TimeReservationStatus() As Table(Of tbl_TimeReservationStatus)
        Get
            Return Me.GetTable(Of tbl_TimeReservationStatus)()
        End Get
    End Property

    Public ReadOnly Property tbl_TimeReservationStatusTranslations() As Table(Of tbl_TimeReservationStatusTranslation)
        Get
            Return Me.GetTable(Of tbl_TimeReservationStatusTranslation)()
        End Get
    End Property

    Public ReadOnly Property tbl_TreatmentCodes() As Table(Of tbl_TreatmentCode)
        Get
            Return Me.GetTable(Of tbl_TreatmentCode)()
        End Get
    End Property

    Public ReadOnly Property tbl_Units() As Table(Of tbl_Unit)
        Get
            Return Me.GetTable(Of tbl_Unit)()
        End Get
    End Property

    Public ReadOnly Property tbl_UnitTranslations() As Table(Of tbl_UnitTranslation)
        Get
            Return Me.GetTable(Of tbl_UnitTranslation)()
        End Get
    End Property

    Public ReadOnly Property tbl_Upgrades() As Table(Of tbl_Upgrade)
        Get
            Return Me.GetTable(Of tbl_Upgrade)()
        End Get
    End Property

    ''' <summary>
    ''' Two contexts reading the same row each get their own object. Edits made through one stay
    ''' invisible to the other until it refreshes.
    ''' </summary>
    Public ReadOnly Property tbl_UserAccountClients() As Table(Of tbl_UserAccountClient)
        Get
            Return Me.GetTable(Of tbl_UserAccountClient)()
        End Get
    End Property

    Public ReadOnly Property tbl_UserApplicationStates() As Table(Of tbl_UserApplicationState)
        Get
            Return Me.GetTable(Of tbl_UserApplicationState)()
        End Get
    End Property

    Public ReadOnly Property tbl_UserFormGroupForms() As Table(Of tbl_UserFormGroupForm)
        Get
            Return Me.GetTable(Of tbl_UserFormGroupForm)()
        End Get
    End Property

    Public ReadOnly Property tbl_UserFormGroupNames() As Table(Of tbl_UserFormGroupName)
        Get
            Return Me.GetTable(Of tbl_UserFormGroupName)()
        End Get
    End Property

    Public ReadOnly Property tbl_UserLogins() As Table(Of tbl_UserLogin)
        Get
            Return Me.GetTable(Of tbl_UserLogin)()
        End Get
    End Property

    Public ReadOnly Property tbl_UserLoginLogs() As Table(Of tbl_UserLoginLog)
        Get
            Return Me.GetTable(Of tbl_UserLoginLog)()
        End Get
    End Property

    Public ReadOnly Property tbl_UserRoles() As Table(Of tbl_UserRole)
        Get
            Return Me.GetTable(Of tbl_UserRole)()
        End Get
    End Property

    Public ReadOnly Property tbl_UserRoleNames() As Table(Of tbl_UserRoleName)
        Get
            Return Me.GetTable(Of tbl_UserRoleName)()
        End Get
    End Property

    Public ReadOnly Property tbl_UserRolesFormAccessRights() As Table(Of tbl_UserRolesFormAccessRight)
        Get
            Return Me.GetTable(Of tbl_UserRolesFormAccessRight)()
        End Get
    End Property

    Public ReadOnly Property tbl_UserTitles() As Table(Of tbl_UserTitle)
        Get
            Return Me.GetTable(Of tbl_UserTitle)()
        End Get
    End Property

    Public ReadOnly Property tbl_UserTitleTranslations() As Table(Of tbl_UserTitleTranslation)
        Get
            Return Me.GetTable(Of tbl_UserTitleTranslation)()
        End Get
    End Property

    Public ReadOnly Property tbl_UserTypes() As Table(Of tbl_UserType)
        Get
            Return Me.GetTable(Of tbl_UserType)()
        End Get
    End Property

    Public ReadOnly Property tbl_UserTypeTranslations() As Table(Of tbl_UserTypeTranslation)
        Get
            Return Me.GetTable(Of tbl_UserTypeTranslation)()
        End Get
    End Property

    Public ReadOnly Property tbl_ValidationErrors() As Table(Of tbl_ValidationError)
        Get
            Return Me.GetTable(Of tbl_ValidationError)()
        End Get
    End Property

    Public ReadOnly Property tbl_VarForms() As Table(Of tbl_VarForm)
        Get
            Return Me.GetTable(Of tbl_VarForm)()
        End Get
    End Property

    Public ReadOnly Property tbl_VarFormControls() As Table(Of tbl_VarFormControl)
        Get
            Return Me.GetTable(Of tbl_VarFormControl)()
        End Get
    End Property

    Public ReadOnly Property tbl_VarFormControlProperties() As Table(Of tbl_VarFormControlProperty)
        Get
            Return Me.GetTable(Of tbl_VarFormControlProperty)()
        End Get
    End Property

    Public ReadOnly Property tbl_VarFormControlTypes() As Table(Of tbl_VarFormControlType)
        Get
            Return Me.GetTable(Of tbl_VarFormControlType)()
        End Get
    End Property

    Public ReadOnly Property tbl_VarFormControlUserDatas() As Table(Of tbl_VarFormControlUserData)
        Get
            Return Me.GetTable(Of tbl_VarFormControlUserData)()
        End Get
    End Property

    Public ReadOnly Property tbl_VarFormTypes() As Table(Of tbl_VarFormType)
        Get
            Return Me.GetTable(Of tbl_VarFormType)()
        End Get
    End Property

    Public ReadOnly Property tbl_VarFormTypeTranslations() As Table(Of tbl_VarFormTypeTranslation)
        Get
            Return Me.GetTable(Of tbl_VarFormTypeTranslation)()
        End Get
    End Property

    Public ReadOnly Property tbl_VarReportRecievedDatas() As Table(Of tbl_VarReportRecievedData)
        Get
            Return Me.GetTable(Of tbl_VarReportRecievedData)()
        End Get
    End Property

    Public ReadOnly Property tbl_WorkTimes() As Table(Of tbl_WorkTime)
        Get
            Return Me.GetTable(Of tbl_WorkTime)()
        End Get
    End Property

    Public ReadOnly Property tbl_WorkTimeExceptions() As Table(Of tbl_WorkTimeException)
        Get
            Return Me.GetTable(Of tbl_WorkTimeException)()
        End Get
    End Property

    Public ReadOnly Property tbl_WorkTimeTemplates() As Table(Of tbl_WorkTimeTemplate)
        Get
            Return Me.GetTable(Of tbl_WorkTimeTemplate)()
        End Get
    End Property

    Public ReadOnly Property tbl_WorkTimeTemplateSubs() As Table(Of tbl_WorkTimeTemplateSub)
        Get
            Return Me.GetTable(Of tbl_WorkTimeTemplateSub)()
        End Get
    End Property

    Public ReadOnly Property tbl_WorkTimeTemplateTranslations() As Table(Of tbl_WorkTimeTemplateTranslation)
        Get
            Return Me.GetTable(Of tbl_WorkTimeTemplateTranslation)()
        End Get
    End Property

    ''' <summary>
    ''' SubmitChanges sends one INSERT statement per row queued on this table, so the cost of a
    ''' large load grows with every row added.
    ''' </summary>
    Public ReadOnly Property tbl_WsLogs() As Table(Of tbl_WsLog)
        Get
            Return Me.GetTable(Of tbl_WsLog)()
        End Get
    End Property

    Public ReadOnly Property tbl_WsResponses() As Table(Of tbl_WsResponse)
        Get
            Return Me.GetTable(Of tbl_WsResponse)()
        End Get
    End Property

    Public ReadOnly Property tbl_WsServiceUserNames() As Table(Of tbl_WsServiceUserName)
        Get
            Return Me.GetTable(Of tbl_WsServiceUserName)()
        End Get
    End Property

    Public ReadOnly Property tbl_WsTransfers() As Table(Of tbl_WsTransfer)
        Get
            Return Me.GetTable(Of tbl_WsTransfer)()
        End Get
    End Property

    Public ReadOnly Property tbl_WsTransferRecieveds() As Table(Of tbl_WsTransferRecieved)
        Get
            Return Me.GetTable(Of tbl_WsTransferRecieved)()
        End Get
    End Property

    Public ReadOnly Property tbl_XrReports() As Table(Of tbl_XrReport)
        Get
            Return Me.GetTable(Of tbl_XrReport)()
        End Get
    End Property

    ''' <summary>
    ''' View_ and vie_ types are reached through the same GetTable call as the tables. Writing
    ''' through them depends on the type having a primary key member and on the database accepting
    ''' changes to that object.
    ''' </summary>
    Public ReadOnly Property View_PriceListIncludingTaxes() As Table(Of View_PriceListIncludingTax)
        Get
            Return Me.GetTable(Of View_PriceListIncludingTax)()
        End Get
    End Property

    ''' <summary>
    ''' A query on this type is sent as SQL against the mapped database object, so filters written
    ''' here apply on top of that object's own definition.
    ''' </summary>
    Public ReadOnly Property vie_AccountClientForSales() As Table(Of vie_AccountClientForSale)
        Get
            Return Me.GetTable(Of vie_AccountClientForSale)()
        End Get
    End Property

    Public ReadOnly Property View_UsersDenormalized_NOs() As Table(Of View_UsersDenormalized_NO)
        Get
            Return Me.GetTable(Of View_UsersDenormalized_NO)()
        End Get
    End Property

    Public ReadOnly Property vie_Animals() As Table(Of vie_Animal)
        Get
            Return Me.GetTable(Of vie_Animal)()
        End Get
    End Property

    Public ReadOnly Property vie_AnimalBreedsNormalizedWithNulls() As Table(Of vie_AnimalBreedsNormalizedWithNull)
        Get
            Return Me.GetTable(Of vie_AnimalBreedsNormalizedWithNull)()
        End Get
    End Property

    Public ReadOnly Property vie_AnimalSpeciesNormalizedWithNulls() As Table(Of vie_AnimalSpeciesNormalizedWithNull)
        Get
            Return Me.GetTable(Of vie_AnimalSpeciesNormalizedWithNull)()
        End Get
    End Property

    Public ReadOnly Property vie_BillBillSubTreeviews() As Table(Of vie_BillBillSubTreeview)
        Get
            Return Me.GetTable(Of vie_BillBillSubTreeview)()
        End Get
    End Property

    Public ReadOnly Property vie_BillsNotPayeds() As Table(Of vie_BillsNotPayed)
        Get
            Return Me.GetTable(Of vie_BillsNotPayed)()
        End Get
    End Property

    Public ReadOnly Property vie_DepartmentClinics() As Table(Of vie_DepartmentClinic)
        Get
            Return Me.GetTable(Of vie_DepartmentClinic)()
        End Get
    End Property

    Public ReadOnly Property vie_GoldCustomers() As Table(Of vie_GoldCustomer)
        Get
            Return Me.GetTable(Of vie_GoldCustomer)()
        End Get
    End Property

    ''' <summary>
    ''' A join between this property and a tbl_ property of the same context is still translated
    ''' into one SQL statement.
    ''' </summary>
    Public ReadOnly Property vie_JournalSearches() As Table(Of vie_JournalSearch)
        Get
            Return Me.GetTable(Of vie_JournalSearch)()
        End Get
    End Property

    Public ReadOnly Property vie_LastCustomerSales() As Table(Of vie_LastCustomerSale)
        Get
            Return Me.GetTable(Of vie_LastCustomerSale)()
        End Get
    End Property

    ''' <summary>
    ''' GetTable finds each mapping from the type alone. Adding a mapped type needs only another
    ''' read-only property of this shape, with no registration elsewhere in the class.
    ''' </summary>
    Public ReadOnly Property vie_LastSales() As Table(Of vie_LastSale)
        Get
            Return Me.GetTable(Of vie_LastSale)()
        End Get
    End Property

#End Region


End Class
