Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_CollectionJournalMedicine, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_CollectionJournalMedicine")>
Partial Public Class tbl_CollectionJournalMedicine
    Inherits EntityBase

    Private _tbl_MedicineAdmin As EntityRef(Of tbl_MedicineAdmin)
    Private _tbl_MedicineUnit As EntityRef(Of tbl_MedicineUnit)
    Private _tbl_EnumValue As EntityRef(Of tbl_EnumValue)
    Private _tbl_EnumValue1 As EntityRef(Of tbl_EnumValue)
    Private _tbl_EnumValue2 As EntityRef(Of tbl_EnumValue)
    Private _tbl_EnumValue3 As EntityRef(Of tbl_EnumValue)
    Private _tbl_EnumValue4 As EntityRef(Of tbl_EnumValue)
    Private _tbl_CollectionJournal As EntityRef(Of tbl_CollectionJournal)
    Private _tbl_Medicine As EntityRef(Of tbl_Medicine)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Column(DbType:="Int")>
    Public Property col_MedicineAdminID As Integer?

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

    <Association(Name:="tbl_MedicineAdmin_tbl_CollectionJournalMedicine", Storage:="_tbl_MedicineAdmin", ThisKey:="col_MedicineAdminID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_MedicineAdmin As tbl_MedicineAdmin
        Get
            Return _tbl_MedicineAdmin.Entity
        End Get
        Set(value As tbl_MedicineAdmin)
            Dim previousValue As tbl_MedicineAdmin = _tbl_MedicineAdmin.Entity
            If previousValue IsNot value OrElse Not _tbl_MedicineAdmin.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_MedicineAdmin.Entity = Nothing
                    previousValue.tbl_CollectionJournalMedicines.Remove(Me)
                End If
                _tbl_MedicineAdmin.Entity = value
                If value IsNot Nothing Then
                    value.tbl_CollectionJournalMedicines.Add(Me)
                    col_MedicineAdminID = value.col_ID
                Else
                    col_MedicineAdminID = Nothing
                End If
            End If
        End Set
    End Property

    <Association(Name:="tbl_MedicineUnit_tbl_CollectionJournalMedicine", Storage:="_tbl_MedicineUnit", ThisKey:="col_DoseMedicineUnitID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_MedicineUnit As tbl_MedicineUnit
        Get
            Return _tbl_MedicineUnit.Entity
        End Get
        Set(value As tbl_MedicineUnit)
            Dim previousValue As tbl_MedicineUnit = _tbl_MedicineUnit.Entity
            If previousValue IsNot value OrElse Not _tbl_MedicineUnit.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_MedicineUnit.Entity = Nothing
                    previousValue.tbl_CollectionJournalMedicines.Remove(Me)
                End If
                _tbl_MedicineUnit.Entity = value
                If value IsNot Nothing Then
                    value.tbl_CollectionJournalMedicines.Add(Me)
                    col_DoseMedicineUnitID = value.col_ID
                Else
                    col_DoseMedicineUnitID = Nothing
                End If
            End If
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_CollectionJournalMedicine", Storage:="_tbl_EnumValue", ThisKey:="col_AdministratedByEnumID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_EnumValue As tbl_EnumValue
        Get
            Return _tbl_EnumValue.Entity
        End Get
        Set(value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = _tbl_EnumValue.Entity
            If previousValue IsNot value OrElse Not _tbl_EnumValue.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_EnumValue.Entity = Nothing
                    previousValue.tbl_CollectionJournalMedicines.Remove(Me)
                End If
                _tbl_EnumValue.Entity = value
                If value IsNot Nothing Then
                    value.tbl_CollectionJournalMedicines.Add(Me)
                    col_AdministratedByEnumID = value.col_ID
                Else
                    col_AdministratedByEnumID = Nothing
                End If
            End If
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_CollectionJournalMedicine1", Storage:="_tbl_EnumValue1", ThisKey:="col_AdministrationReasonEnumID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_EnumValue1 As tbl_EnumValue
        Get
            Return _tbl_EnumValue1.Entity
        End Get
        Set(value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = _tbl_EnumValue1.Entity
            If previousValue IsNot value OrElse Not _tbl_EnumValue1.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_EnumValue1.Entity = Nothing
                    previousValue.tbl_CollectionJournalMedicines1.Remove(Me)
                End If
                _tbl_EnumValue1.Entity = value
                If value IsNot Nothing Then
                    value.tbl_CollectionJournalMedicines1.Add(Me)
                    col_AdministrationReasonEnumID = value.col_ID
                Else
                    col_AdministrationReasonEnumID = Nothing
                End If
            End If
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_CollectionJournalMedicine2", Storage:="_tbl_EnumValue2", ThisKey:="col_MedicineWithdrawalPeriodCompetitionUnitEnumID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_EnumValue2 As tbl_EnumValue
        Get
            Return _tbl_EnumValue2.Entity
        End Get
        Set(value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = _tbl_EnumValue2.Entity
            If previousValue IsNot value OrElse Not _tbl_EnumValue2.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_EnumValue2.Entity = Nothing
                    previousValue.tbl_CollectionJournalMedicines2.Remove(Me)
                End If
                _tbl_EnumValue2.Entity = value
                If value IsNot Nothing Then
                    value.tbl_CollectionJournalMedicines2.Add(Me)
                    col_MedicineWithdrawalPeriodCompetitionUnitEnumID = value.col_ID
                Else
                    col_MedicineWithdrawalPeriodCompetitionUnitEnumID = Nothing
                End If
            End If
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_CollectionJournalMedicine3", Storage:="_tbl_EnumValue3", ThisKey:="col_MedicineWithdrawalPeriodProductsUnitEnumID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_EnumValue3 As tbl_EnumValue
        Get
            Return _tbl_EnumValue3.Entity
        End Get
        Set(value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = _tbl_EnumValue3.Entity
            If previousValue IsNot value OrElse Not _tbl_EnumValue3.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_EnumValue3.Entity = Nothing
                    previousValue.tbl_CollectionJournalMedicines3.Remove(Me)
                End If
                _tbl_EnumValue3.Entity = value
                If value IsNot Nothing Then
                    value.tbl_CollectionJournalMedicines3.Add(Me)
                    col_MedicineWithdrawalPeriodProductsUnitEnumID = value.col_ID
                Else
                    col_MedicineWithdrawalPeriodProductsUnitEnumID = Nothing
                End If
            End If
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_CollectionJournalMedicine4", Storage:="_tbl_EnumValue4", ThisKey:="col_MedicineWithdrawalPeriodSlaughteringUnitEnumID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_EnumValue4 As tbl_EnumValue
        Get
            Return _tbl_EnumValue4.Entity
        End Get
        Set(value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = _tbl_EnumValue4.Entity
            If previousValue IsNot value OrElse Not _tbl_EnumValue4.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_EnumValue4.Entity = Nothing
                    previousValue.tbl_CollectionJournalMedicines4.Remove(Me)
                End If
                _tbl_EnumValue4.Entity = value
                If value IsNot Nothing Then
                    value.tbl_CollectionJournalMedicines4.Add(Me)
                    col_MedicineWithdrawalPeriodSlaughteringUnitEnumID = value.col_ID
                Else
                    col_MedicineWithdrawalPeriodSlaughteringUnitEnumID = Nothing
                End If
            End If
        End Set
    End Property

    <Association(Name:="tbl_CollectionJournal_tbl_CollectionJournalMedicine", Storage:="_tbl_CollectionJournal", ThisKey:="col_CollectionJournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_CollectionJournal As tbl_CollectionJournal
        Get
            Return _tbl_CollectionJournal.Entity
        End Get
        Set(value As tbl_CollectionJournal)
            Dim previousValue As tbl_CollectionJournal = _tbl_CollectionJournal.Entity
            If previousValue IsNot value OrElse Not _tbl_CollectionJournal.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_CollectionJournal.Entity = Nothing
                    previousValue.tbl_CollectionJournalMedicines.Remove(Me)
                End If
                _tbl_CollectionJournal.Entity = value
                If value IsNot Nothing Then
                    value.tbl_CollectionJournalMedicines.Add(Me)
                    col_CollectionJournalID = value.col_ID
                Else
                    col_CollectionJournalID = Nothing
                End If
            End If
        End Set
    End Property

    <Association(Name:="tbl_Medicine_tbl_CollectionJournalMedicine", Storage:="_tbl_Medicine", ThisKey:="col_MedicineID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Medicine As tbl_Medicine
        Get
            Return _tbl_Medicine.Entity
        End Get
        Set(value As tbl_Medicine)
            Dim previousValue As tbl_Medicine = _tbl_Medicine.Entity
            If previousValue IsNot value OrElse Not _tbl_Medicine.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_Medicine.Entity = Nothing
                    previousValue.tbl_CollectionJournalMedicines.Remove(Me)
                End If
                _tbl_Medicine.Entity = value
                If value IsNot Nothing Then
                    value.tbl_CollectionJournalMedicines.Add(Me)
                    col_MedicineID = value.col_ID
                Else
                    col_MedicineID = Nothing
                End If
            End If
        End Set
    End Property
End Class
