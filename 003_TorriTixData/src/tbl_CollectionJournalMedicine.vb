Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_CollectionJournalMedicine, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_CollectionJournalMedicine")>
Partial Public Class tbl_CollectionJournalMedicine
    Inherits EntityBase

    ''' <summary>
    ''' There is one reference per foreign-key column below. As structures they start empty, so each
    ''' getter returns Nothing until the context loads the parent or a setter assigns one.
    ''' </summary>
    Private _tbl_MedicineAdmin As EntityRef(Of tbl_MedicineAdmin)
    Private _tbl_MedicineUnit As EntityRef(Of tbl_MedicineUnit)
    Private _tbl_EnumValue As EntityRef(Of tbl_EnumValue)
    ''' <summary>
    ''' The five tbl_EnumValue references differ only by suffix. No suffix goes with
    ''' col_AdministratedByEnumID and 1 with the administration reason. Suffixes 2, 3 and 4 go with
    ''' the withdrawal-period units for competition, products and slaughtering.
    ''' </summary>
    Private _tbl_EnumValue1 As EntityRef(Of tbl_EnumValue)
    Private _tbl_EnumValue2 As EntityRef(Of tbl_EnumValue)
    Private _tbl_EnumValue3 As EntityRef(Of tbl_EnumValue)
    Private _tbl_EnumValue4 As EntityRef(Of tbl_EnumValue)
    Private _tbl_CollectionJournal As EntityRef(Of tbl_CollectionJournal)
    Private _tbl_Medicine As EntityRef(Of tbl_Medicine)

    ''' <summary>
    ''' Returns the identity key, which is 0 on a new record until the insert writes back the value
    ''' the database generated.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' Each nullable Int key below holds the col_ID of one parent row, or Nothing for no link. The
    ''' matching association setter keeps it in step through its callback.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_MedicineAdminID As Integer?

    ''' <summary>
    ''' Key of the dose's unit; its property is tbl_MedicineUnit, not named after this column.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_DoseMedicineUnitID As Integer?

    <Column(DbType:="Int")>
    Public Property col_AdministratedByEnumID As Integer?

    <Column(DbType:="Int")>
    Public Property col_AdministrationReasonEnumID As Integer?

    <Column(DbType:="Int")>
    Public Property col_MedicineWithdrawalPeriodCompetitionUnitEnumID As Integer?

    <Column(DbType:="Int")>
    Public Property col_MedicineWithdrawalPeriodProductsUnitEnumID As Integer?

    <Column(DbType:="Int")>
    Public Property col_MedicineWithdrawalPeriodSlaughteringUnitEnumID As Integer?

    <Column(DbType:="Int")>
    Public Property col_CollectionJournalID As Integer?

    <Column(DbType:="Int")>
    Public Property col_MedicineID As Integer?

    ''' <summary>
    ''' The setter hands AssignParent this record, the reference field, the new admin, the admin's
    ''' tbl_CollectionJournalMedicines and a callback. The callback writes the admin's col_ID into
    ''' col_MedicineAdminID, or Nothing when the admin is Nothing.
    ''' </summary>
    <Association(Name:="tbl_MedicineAdmin_tbl_CollectionJournalMedicine", Storage:="_tbl_MedicineAdmin", ThisKey:="col_MedicineAdminID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_MedicineAdmin As tbl_MedicineAdmin
        Get
            Return _tbl_MedicineAdmin.Entity
        End Get
        Set(value As tbl_MedicineAdmin)
            EntityAssociation.AssignParent(Me, _tbl_MedicineAdmin, value, Function(p) p.tbl_CollectionJournalMedicines, Sub(p) If p IsNot Nothing Then col_MedicineAdminID = p.col_ID Else col_MedicineAdminID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_MedicineUnit_tbl_CollectionJournalMedicine", Storage:="_tbl_MedicineUnit", ThisKey:="col_DoseMedicineUnitID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_MedicineUnit As tbl_MedicineUnit
        Get
            Return _tbl_MedicineUnit.Entity
        End Get
        Set(value As tbl_MedicineUnit)
            EntityAssociation.AssignParent(Me, _tbl_MedicineUnit, value, Function(p) p.tbl_CollectionJournalMedicines, Sub(p) If p IsNot Nothing Then col_DoseMedicineUnitID = p.col_ID Else col_DoseMedicineUnitID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' The unsuffixed enum link goes with col_AdministratedByEnumID and the enum value's unsuffixed
    ''' tbl_CollectionJournalMedicines collection.
    ''' </summary>
    <Association(Name:="tbl_EnumValue_tbl_CollectionJournalMedicine", Storage:="_tbl_EnumValue", ThisKey:="col_AdministratedByEnumID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_EnumValue As tbl_EnumValue
        Get
            Return _tbl_EnumValue.Entity
        End Get
        Set(value As tbl_EnumValue)
            EntityAssociation.AssignParent(Me, _tbl_EnumValue, value, Function(p) p.tbl_CollectionJournalMedicines, Sub(p) If p IsNot Nothing Then col_AdministratedByEnumID = p.col_ID Else col_AdministratedByEnumID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' Each enum link hands over its own collection on tbl_EnumValue, with the same suffix. So an
    ''' enum value used as the reason on one record and as a unit on another is listed in two
    ''' different collections.
    ''' </summary>
    <Association(Name:="tbl_EnumValue_tbl_CollectionJournalMedicine1", Storage:="_tbl_EnumValue1", ThisKey:="col_AdministrationReasonEnumID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_EnumValue1 As tbl_EnumValue
        Get
            Return _tbl_EnumValue1.Entity
        End Get
        Set(value As tbl_EnumValue)
            EntityAssociation.AssignParent(Me, _tbl_EnumValue1, value, Function(p) p.tbl_CollectionJournalMedicines1, Sub(p) If p IsNot Nothing Then col_AdministrationReasonEnumID = p.col_ID Else col_AdministrationReasonEnumID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' Competition withdrawal-period unit; its callback writes
    ''' col_MedicineWithdrawalPeriodCompetitionUnitEnumID.
    ''' </summary>
    <Association(Name:="tbl_EnumValue_tbl_CollectionJournalMedicine2", Storage:="_tbl_EnumValue2", ThisKey:="col_MedicineWithdrawalPeriodCompetitionUnitEnumID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_EnumValue2 As tbl_EnumValue
        Get
            Return _tbl_EnumValue2.Entity
        End Get
        Set(value As tbl_EnumValue)
            EntityAssociation.AssignParent(Me, _tbl_EnumValue2, value, Function(p) p.tbl_CollectionJournalMedicines2, Sub(p) If p IsNot Nothing Then col_MedicineWithdrawalPeriodCompetitionUnitEnumID = p.col_ID Else col_MedicineWithdrawalPeriodCompetitionUnitEnumID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' Products unit; suffix 3 appears on both the property and the enum value's collection.
    ''' </summary>
    <Association(Name:="tbl_EnumValue_tbl_CollectionJournalMedicine3", Storage:="_tbl_EnumValue3", ThisKey:="col_MedicineWithdrawalPeriodProductsUnitEnumID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_EnumValue3 As tbl_EnumValue
        Get
            Return _tbl_EnumValue3.Entity
        End Get
        Set(value As tbl_EnumValue)
            EntityAssociation.AssignParent(Me, _tbl_EnumValue3, value, Function(p) p.tbl_CollectionJournalMedicines3, Sub(p) If p IsNot Nothing Then col_MedicineWithdrawalPeriodProductsUnitEnumID = p.col_ID Else col_MedicineWithdrawalPeriodProductsUnitEnumID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' Slaughtering unit, suffix 4. Writing Nothing here leaves the other four enum keys untouched,
    ''' since each callback writes only its own column.
    ''' </summary>
    <Association(Name:="tbl_EnumValue_tbl_CollectionJournalMedicine4", Storage:="_tbl_EnumValue4", ThisKey:="col_MedicineWithdrawalPeriodSlaughteringUnitEnumID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_EnumValue4 As tbl_EnumValue
        Get
            Return _tbl_EnumValue4.Entity
        End Get
        Set(value As tbl_EnumValue)
            EntityAssociation.AssignParent(Me, _tbl_EnumValue4, value, Function(p) p.tbl_CollectionJournalMedicines4, Sub(p) If p IsNot Nothing Then col_MedicineWithdrawalPeriodSlaughteringUnitEnumID = p.col_ID Else col_MedicineWithdrawalPeriodSlaughteringUnitEnumID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' Parent journal. Assigning a journal whose col_ID is 12 makes the callback write 12 into
    ''' col_CollectionJournalID, and the journal's tbl_CollectionJournalMedicines is the collection
    ''' handed over.
    ''' </summary>
    <Association(Name:="tbl_CollectionJournal_tbl_CollectionJournalMedicine", Storage:="_tbl_CollectionJournal", ThisKey:="col_CollectionJournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_CollectionJournal As tbl_CollectionJournal
        Get
            Return _tbl_CollectionJournal.Entity
        End Get
        Set(value As tbl_CollectionJournal)
            EntityAssociation.AssignParent(Me, _tbl_CollectionJournal, value, Function(p) p.tbl_CollectionJournalMedicines, Sub(p) If p IsNot Nothing Then col_CollectionJournalID = p.col_ID Else col_CollectionJournalID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' The medicine link is separate from the admin link above: its key is col_MedicineID, and its
    ''' collection is tbl_CollectionJournalMedicines on tbl_Medicine.
    ''' </summary>
    <Association(Name:="tbl_Medicine_tbl_CollectionJournalMedicine", Storage:="_tbl_Medicine", ThisKey:="col_MedicineID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Medicine As tbl_Medicine
        Get
            Return _tbl_Medicine.Entity
        End Get
        Set(value As tbl_Medicine)
            EntityAssociation.AssignParent(Me, _tbl_Medicine, value, Function(p) p.tbl_CollectionJournalMedicines, Sub(p) If p IsNot Nothing Then col_MedicineID = p.col_ID Else col_MedicineID = Nothing)
        End Set
    End Property
End Class
