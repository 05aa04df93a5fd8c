' Maps one row of dbo.tbl_MedicineDosage to a LINQ to SQL entity: a dosage range for a medicine,
' optionally tied to an animal species and a medicine unit, with interval bounds, free text and
' bookkeeping columns. Each column property writes its private field only when the value differs,
' raising PropertyChanging before and PropertyChanged after so the DataContext change tracker and
' any bound UI see the edit. Foreign key columns and their EntityRef associations are kept in
' step: the association setters also write the key field, and the key setters refuse changes once
' the matching reference is loaded or assigned. On insert or update, OnValidate fills in the
' current user and, for updates, the update time before validation runs.
Imports Torritix.Common.Bll

<System.Data.Linq.Mapping.Table(Name:="dbo.tbl_MedicineDosage")>
Partial Public Class tbl_MedicineDosage
    Inherits EntityBase
    Implements ILinqToSqlValidate, System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Identity key filled in by the database; it stays at 0 on a new entity until an insert syncs
    ''' it back.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_UserID As Nullable(Of Integer)
    Private _col_MedicineID As Integer
    Private _col_AnimalSpeciesID As Nullable(Of Integer)
    ''' <summary>
    ''' Required lower dosage bound, mapped as Decimal(18,5) NOT NULL, whereas the upper bound and
    ''' both interval bounds are nullable.
    ''' </summary>
    Private _col_DosageFrom As Decimal
    Private _col_DosageTo As Nullable(Of Decimal)
    Private _col_MedicineUnitID As Nullable(Of Integer)
    Private _col_IntervalFrom As Nullable(Of Decimal)
    Private _col_IntervalTo As Nullable(Of Decimal)
    Private _col_Instructions As String
    Private _col_Comment As String
    Private _col_IsUpdatedByUser As Nullable(Of Integer)
    Private _col_UDate As Nullable(Of DateTime)
    Private _col_CalculateDosageByEnumID As Nullable(Of Integer)
    Private _col_No As String
    Private _col_IsProposal As Nullable(Of Boolean)
    ''' <summary>
    ''' Lazy references to the associated species, unit and medicine rows; each pairs with one key
    ''' field above and is written through the matching association property.
    ''' </summary>
    Private _tbl_AnimalSpecy As System.Data.Linq.EntityRef(Of tbl_AnimalSpecy)
    Private _tbl_MedicineUnit As System.Data.Linq.EntityRef(Of tbl_MedicineUnit)
    Private _tbl_Medicine As System.Data.Linq.EntityRef(Of tbl_Medicine)

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging event,
    ''' so no arguments object is allocated per edit; listeners therefore cannot tell which property
    ''' is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

#Region "Primary Key"
    ''' <summary>
    ''' Returns the database identity, which is 0 for an entity that has not yet been inserted.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
#End Region

#Region "Validation"
    ''' <summary>
    ''' Entry point of the validation interface; here it only calls ClearAllErrors, and no column
    ''' rules are checked in this class.
    ''' </summary>
    Public Sub Validate() Implements ILinqToSqlValidate.Validate
        ClearAllErrors()
    End Sub

    ''' <summary>
    ''' Found by LINQ to SQL by name and called during SubmitChanges for each pending change;
    ''' deletes fall through untouched, so they get neither the stamping nor the validation below.
    ''' </summary>
    Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
        If action = System.Data.Linq.ChangeAction.Insert Or
            action = System.Data.Linq.ChangeAction.Update Then
            ' A missing or zero user is replaced by the current security user. With a null value
            ' the = 0 test does not yield True, so the HasValue test after OrElse is what catches
            ' it; null and 0 both become Torritix.Security.User.UserId, while 17 is kept.
            If Me.col_UserID = 0 OrElse Not Me.col_UserID.HasValue Then Me.col_UserID = Torritix.Security.User.UserId
            ' Only updates get a timestamp, taken from the local clock; an inserted row keeps
            ' whatever col_UDate it was given.
            If action = System.Data.Linq.ChangeAction.Update Then Me.col_UDate = Now
            ' Validate must run before ThrowExceptionOnValidationError so the check acts on the
            ' state Validate leaves; an exception thrown here aborts SubmitChanges for this
            ' change.
            Validate()
            ThrowExceptionOnValidationError()
        End If
    End Sub
#End Region

#Region "Load Referenced Entities"
    ''' <summary>
    ''' Resolves the unit name from DataCache's medicine unit list rather than the tbl_MedicineUnit
    ''' association, which is not touched. Returns an empty string when no unit ID is set or the ID
    ''' is absent from the cache; for example col_MedicineUnitID = 3 yields the col_MedicineUnit of
    ''' the cached unit whose col_ID is 3.
    ''' </summary>
    Public ReadOnly Property MedicineUnit As String
        Get
            If col_MedicineUnitID.HasValue Then
                Dim c As tbl_MedicineUnit = DataCache.GetMedicineUnits().Where(Function(f) f.col_ID = col_MedicineUnitID.Value).FirstOrDefault()
                If c IsNot Nothing Then Return c.col_MedicineUnit
            End If
            Return String.Empty
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Starts each association as an empty EntityRef, which counts as neither loaded nor assigned,
    ''' so the key setters accept values until an association is set or loaded.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_AnimalSpecy = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_AnimalSpecy))
        Me._tbl_MedicineUnit = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_MedicineUnit))
        Me._tbl_Medicine = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_Medicine))
    End Sub

    ''' <summary>
    ''' AutoSync OnInsert makes LINQ to SQL read the generated identity back into this property
    ''' after an insert.
    ''' </summary>
    <System.Data.Linq.Mapping.Column(Storage:="_col_ID", AutoSync:=System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            ' Equal values skip the whole block, so no change events fire and the change tracker
            ' records nothing; every column setter below follows this pattern.
            If ((Me._col_ID = value) = False) Then
                ' Raised before the field is written, letting the change tracker capture the old
                ' state first.
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Nullable(Of Integer))
            ' Nullable Equals treats two nulls as equal and null versus a value as different, so
            ' clearing a set value still counts as a change.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_col_MedicineID", DbType:="Int NOT NULL")>
    Public Property col_MedicineID() As Integer
        Get
            Return Me._col_MedicineID
        End Get
        Set(value As Integer)
            If ((Me._col_MedicineID = value) = False) Then
                ' Once the medicine reference is loaded or assigned, the key may only change
                ' through tbl_Medicine; writing it directly would leave key and reference
                ' disagreeing, so it throws instead.
                If Me._tbl_Medicine.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicineID = value
                Me.SendPropertyChanged("col_MedicineID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_col_AnimalSpeciesID", DbType:="Int")>
    Public Property col_AnimalSpeciesID() As Nullable(Of Integer)
        Get
            Return Me._col_AnimalSpeciesID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_AnimalSpeciesID.Equals(value) = False) Then
                ' Same guard as for the medicine key, applied against the species reference.
                If Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AnimalSpeciesID = value
                Me.SendPropertyChanged("col_AnimalSpeciesID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_col_DosageFrom", DbType:="Decimal(18,5) NOT NULL")>
    Public Property col_DosageFrom() As Decimal
        Get
            Return Me._col_DosageFrom
        End Get
        Set(value As Decimal)
            If ((Me._col_DosageFrom = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DosageFrom = value
                Me.SendPropertyChanged("col_DosageFrom")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_col_DosageTo", DbType:="Decimal(18,5)")>
    Public Property col_DosageTo() As Nullable(Of Decimal)
        Get
            Return Me._col_DosageTo
        End Get
        Set(value As Nullable(Of Decimal))
            If (Me._col_DosageTo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DosageTo = value
                Me.SendPropertyChanged("col_DosageTo")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_col_MedicineUnitID", DbType:="Int")>
    Public Property col_MedicineUnitID() As Nullable(Of Integer)
        Get
            Return Me._col_MedicineUnitID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_MedicineUnitID.Equals(value) = False) Then
                ' Guarded like the other keys; MedicineUnit reads this key directly, so it
                ' reflects a unit set here or through tbl_MedicineUnit.
                If Me._tbl_MedicineUnit.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicineUnitID = value
                Me.SendPropertyChanged("col_MedicineUnitID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_col_IntervalFrom", DbType:="Decimal(18,5)")>
    Public Property col_IntervalFrom() As Nullable(Of Decimal)
        Get
            Return Me._col_IntervalFrom
        End Get
        Set(value As Nullable(Of Decimal))
            If (Me._col_IntervalFrom.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IntervalFrom = value
                Me.SendPropertyChanged("col_IntervalFrom")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_col_IntervalTo", DbType:="Decimal(18,5)")>
    Public Property col_IntervalTo() As Nullable(Of Decimal)
        Get
            Return Me._col_IntervalTo
        End Get
        Set(value As Nullable(Of Decimal))
            If (Me._col_IntervalTo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IntervalTo = value
                Me.SendPropertyChanged("col_IntervalTo")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_col_Instructions", DbType:="NVarChar(MAX)")>
    Public Property col_Instructions() As String
        Get
            Return Me._col_Instructions
        End Get
        Set(value As String)
            ' The two-argument String.Equals accepts nulls, so changing null to an empty string
            ' counts as a change.
            If (String.Equals(Me._col_Instructions, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Instructions = value
                Me.SendPropertyChanged("col_Instructions")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_col_IsUpdatedByUser", DbType:="Int")>
    Public Property col_IsUpdatedByUser() As Nullable(Of Integer)
        Get
            Return Me._col_IsUpdatedByUser
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_IsUpdatedByUser.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsUpdatedByUser = value
                Me.SendPropertyChanged("col_IsUpdatedByUser")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_col_UDate", DbType:="DateTime")>
    Public Property col_UDate() As Nullable(Of DateTime)
        Get
            Return Me._col_UDate
        End Get
        Set(value As Nullable(Of DateTime))
            If (Me._col_UDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UDate = value
                Me.SendPropertyChanged("col_UDate")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_col_CalculateDosageByEnumID", DbType:="Int")>
    Public Property col_CalculateDosageByEnumID() As Nullable(Of Integer)
        Get
            Return Me._col_CalculateDosageByEnumID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_CalculateDosageByEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CalculateDosageByEnumID = value
                Me.SendPropertyChanged("col_CalculateDosageByEnumID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_col_No", DbType:="NVarChar(50)")>
    Public Property col_No() As String
        Get
            Return Me._col_No
        End Get
        Set(value As String)
            If (String.Equals(Me._col_No, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_No = value
                Me.SendPropertyChanged("col_No")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_col_IsProposal", DbType:="Bit")>
    Public Property col_IsProposal() As Nullable(Of Boolean)
        Get
            Return Me._col_IsProposal
        End Get
        Set(value As Nullable(Of Boolean))
            If (Me._col_IsProposal.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsProposal = value
                Me.SendPropertyChanged("col_IsProposal")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The key field is written directly in this setter, bypassing col_AnimalSpeciesID's guard and
    ''' its own change event; only tbl_AnimalSpecy is announced.
    ''' </summary>
    <System.Data.Linq.Mapping.Association(Name:="tbl_AnimalSpecy_tbl_MedicineDosage", Storage:="_tbl_AnimalSpecy", ThisKey:="col_AnimalSpeciesID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalSpecy() As tbl_AnimalSpecy
        Get
            Return Me._tbl_AnimalSpecy.Entity
        End Get
        Set(value As tbl_AnimalSpecy)
            Dim previousValue As tbl_AnimalSpecy = Me._tbl_AnimalSpecy.Entity
            ' Proceeds when the species differs or the reference has never been loaded or
            ' assigned, so assigning Nothing to an untouched reference still marks it assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The reference is emptied before Remove so that any callback from the
                    ' parent's collection sees this entity already detached.
                    Me._tbl_AnimalSpecy.Entity = Nothing
                    previousValue.tbl_MedicineDosages.Remove(Me)
                End If
                Me._tbl_AnimalSpecy.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_MedicineDosages.Add(Me)
                    ' The key follows the new parent's col_ID; assigning Nothing clears it to a
                    ' null key.
                    Me._col_AnimalSpeciesID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_AnimalSpeciesID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_AnimalSpecy")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Association(Name:="tbl_MedicineUnit_tbl_MedicineDosage", Storage:="_tbl_MedicineUnit", ThisKey:="col_MedicineUnitID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_MedicineUnit() As tbl_MedicineUnit
        Get
            Return Me._tbl_MedicineUnit.Entity
        End Get
        Set(value As tbl_MedicineUnit)
            Dim previousValue As tbl_MedicineUnit = Me._tbl_MedicineUnit.Entity
            ' Same sequence as tbl_AnimalSpecy: detach from the old unit's collection, attach to
            ' the new one, then copy its col_ID or clear the nullable key.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_MedicineUnit.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_MedicineUnit.Entity = Nothing
                    previousValue.tbl_MedicineDosages.Remove(Me)
                End If
                Me._tbl_MedicineUnit.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_MedicineDosages.Add(Me)
                    Me._col_MedicineUnitID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_MedicineUnitID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_MedicineUnit")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DeleteOnNull means setting this to Nothing makes LINQ to SQL delete this dosage row on
    ''' SubmitChanges instead of saving it without a medicine; DeleteRule CASCADE describes the
    ''' database foreign key.
    ''' </summary>
    <System.Data.Linq.Mapping.Association(Name:="tbl_Medicine_tbl_MedicineDosage", Storage:="_tbl_Medicine", ThisKey:="col_MedicineID", OtherKey:="col_ID", IsForeignKey:=True, DeleteOnNull:=True, DeleteRule:="CASCADE")>
    Public Property tbl_Medicine() As tbl_Medicine
        Get
            Return Me._tbl_Medicine.Entity
        End Get
        Set(value As tbl_Medicine)
            Dim previousValue As tbl_Medicine = Me._tbl_Medicine.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Medicine.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Medicine.Entity = Nothing
                    previousValue.tbl_MedicineDosages.Remove(Me)
                End If
                Me._tbl_Medicine.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_MedicineDosages.Add(Me)
                    Me._col_MedicineID = value.col_ID
                Else
                    ' The medicine key is not nullable, so detaching leaves 0; with DeleteOnNull
                    ' the orphaned row is deleted on submit rather than saved with that key.
                    Me._col_MedicineID = 0
                End If
                Me.SendPropertyChanged("tbl_Medicine")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raises only when a handler is attached, always with the shared empty-name arguments.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent) Is Nothing) = False Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Creates fresh arguments carrying the property name for each change; association setters pass
    ''' the association's name, not the key column's.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent) Is Nothing) = False Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
