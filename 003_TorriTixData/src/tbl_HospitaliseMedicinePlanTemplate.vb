' Maps one row of dbo.tbl_HospitaliseMedicinePlanTemplate to a LINQ to SQL entity. Scalar
' properties hold the column values, and EntityRef fields link the row to its template, medicine,
' medicine admin, package, unit and two user rows. Every setter first compares the new value with
' the stored one. Only on a real change does it raise PropertyChanging, write the backing field
' and then raise PropertyChanged, so a change-tracking DataContext sees each edit once.
' Foreign-key id setters refuse a new id once the matching reference is loaded or assigned.
' Association setters keep both sides in step by moving this row between the parents' child
' collections and copying the parent's col_ID into the key field. MedicineUnit resolves a unit
' name from DataCache by id instead of through the unit association.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_HospitaliseMedicinePlanTemplate")>
Public Class tbl_HospitaliseMedicinePlanTemplate
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Primary key backing field. It stays 0 on a new object until an insert writes the
    ''' database-generated identity back.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_HospitaliseTemplateID As Integer
    Private _col_MedicineID As Integer
    Private _col_MedicineIntervalEnumID As Integer
    Private _col_StartDate As DateTime
    Private _col_Dosage As Nullable(Of Decimal)
    Private _col_MedicineAdmin As String
    Private _col_Comment As String
    Private _col_RDate As DateTime
    Private _col_ResponsibleUserID As Integer
    Private _col_WrittenByUserID As Integer
    Private _col_ResponsibleUserInstructions As String
    Private _col_UserID As Nullable(Of Integer)
    Private _col_MedicineUnitID As Nullable(Of Integer)
    Private _col_LagMinutes As Integer
    Private _col_ChargeAmount As Decimal
    Private _col_DurationDays As Nullable(Of Integer)
    Private _col_StopDate As Nullable(Of DateTime)
    Private _col_MedicinePackageID As Nullable(Of Integer)
    Private _col_MedicineAdminID As Nullable(Of Integer)
    ''' <summary>
    ''' Each EntityRef holds one parent row and is paired with a key field through its Association
    ''' attribute. The pairs are _tbl_HospitaliseTemplate with col_HospitaliseTemplateID,
    ''' _tbl_Medicine with col_MedicineID, _tbl_MedicineAdmin with col_MedicineAdminID,
    ''' _tbl_MedicinePackage with col_MedicinePackageID and _tbl_MedicineUnit with
    ''' col_MedicineUnitID.
    ''' </summary>
    Private _tbl_HospitaliseTemplate As EntityRef(Of tbl_HospitaliseTemplate)
    Private _tbl_Medicine As EntityRef(Of tbl_Medicine)
    Private _tbl_MedicineAdmin As EntityRef(Of tbl_MedicineAdmin)
    Private _tbl_MedicinePackage As EntityRef(Of tbl_MedicinePackage)
    Private _tbl_MedicineUnit As EntityRef(Of tbl_MedicineUnit)
    Private _tbl_User As EntityRef(Of tbl_User)
    ''' <summary>
    ''' Both user references point at tbl_User rows: _tbl_User follows col_WrittenByUserID and
    ''' _tbl_User1 follows col_ResponsibleUserID. Keep that pairing in mind when editing either user
    ''' id setter, because each setter checks its own reference.
    ''' </summary>
    Private _tbl_User1 As EntityRef(Of tbl_User)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging raise. No
    ''' allocation happens per change, but listeners cannot tell from it which property is about to
    ''' change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Supplies the primary key for the EntityBase override, so it returns 0 for an object that has
    ''' not been inserted yet.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Reads the unit name through DataCache rather than _tbl_MedicineUnit, so reading it never
    ''' touches the association. It returns an empty string when no unit id is set or the cache has
    ''' no unit with that id. Example: col_MedicineUnitID = 5 with unit 5 cached returns that unit's
    ''' col_MedicineUnit, while 5 missing from the cache returns "".
    ''' </summary>
    Public ReadOnly Property MedicineUnit() As String
        Get
            ' Testing HasValue first is what makes the later .Value call safe, since .Value throws
            ' on an empty Nullable.
            If col_MedicineUnitID.HasValue Then
                ' The cache is fetched and searched linearly on every read of this property, so
                ' callers binding it to many rows pay that cost per row.
                Dim mu = DataCache.GetMedicineUnits.
                    FirstOrDefault(Function(f) f.col_ID = col_MedicineUnitID.Value)

                If mu IsNot Nothing Then Return mu.col_MedicineUnit
            End If

            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Each reference is set to the default EntityRef, which starts with no entity and
    ''' HasLoadedOrAssignedValue False. That state lets the key setters accept ids until an
    ''' association is assigned or loaded.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_HospitaliseTemplate = CType(Nothing, EntityRef(Of tbl_HospitaliseTemplate))
        Me._tbl_Medicine = CType(Nothing, EntityRef(Of tbl_Medicine))
        Me._tbl_MedicineAdmin = CType(Nothing, EntityRef(Of tbl_MedicineAdmin))
        Me._tbl_MedicinePackage = CType(Nothing, EntityRef(Of tbl_MedicinePackage))
        Me._tbl_MedicineUnit = CType(Nothing, EntityRef(Of tbl_MedicineUnit))
        Me._tbl_User = CType(Nothing, EntityRef(Of tbl_User))
        Me._tbl_User1 = CType(Nothing, EntityRef(Of tbl_User))
    End Sub

    ''' <summary>
    ''' Identity primary key: the database creates the value, and AutoSync.OnInsert copies it back
    ''' into this property after the insert completes.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' The equality guard keeps no-op writes from raising change events or marking the
            ' entity as modified.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_HospitaliseTemplateID", DbType:="Int NOT NULL")>
    Public Property col_HospitaliseTemplateID() As Integer
        Get
            Return Me._col_HospitaliseTemplateID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_HospitaliseTemplateID = value) = False) Then
                ' Once the template reference is loaded or assigned, changing only the id would
                ' leave the id and the referenced entity disagreeing, so the setter throws. Change
                ' the template through tbl_HospitaliseTemplate instead.
                If Me._tbl_HospitaliseTemplate.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_HospitaliseTemplateID = value
                Me.SendPropertyChanged("col_HospitaliseTemplateID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MedicineID", DbType:="Int NOT NULL")>
    Public Property col_MedicineID() As Integer
        Get
            Return Me._col_MedicineID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_MedicineID = value) = False) Then
                ' Same rule for the medicine: after _tbl_Medicine is loaded or assigned, only the
                ' tbl_Medicine property may change this key.
                If Me._tbl_Medicine.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicineID = value
                Me.SendPropertyChanged("col_MedicineID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a plain integer column with no association in this class, so nothing guards or
    ''' synchronises it.
    ''' </summary>
    <Column(Storage:="_col_MedicineIntervalEnumID", DbType:="Int NOT NULL")>
    Public Property col_MedicineIntervalEnumID() As Integer
        Get
            Return Me._col_MedicineIntervalEnumID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_MedicineIntervalEnumID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MedicineIntervalEnumID = value
                Me.SendPropertyChanged("col_MedicineIntervalEnumID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_StartDate", DbType:="DateTime NOT NULL")>
    Public Property col_StartDate() As DateTime
        Get
            Return Me._col_StartDate
        End Get
        Set(ByVal value As DateTime)
            If ((Me._col_StartDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_StartDate = value
                Me.SendPropertyChanged("col_StartDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(12,3) keeps three fractional digits and at most nine integer digits. Nothing maps to
    ''' a database NULL.
    ''' </summary>
    <Column(Storage:="_col_Dosage", DbType:="Decimal(12,3)")>
    Public Property col_Dosage() As Nullable(Of Decimal)
        Get
            Return Me._col_Dosage
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            ' Nullable.Equals treats two Nothings as equal, but Nothing and 0 as different, so
            ' clearing a dosage of 0 still counts as a change.
            If (Me._col_Dosage.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Dosage = value
                Me.SendPropertyChanged("col_Dosage")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MedicineAdmin", DbType:="NVarChar(50)")>
    Public Property col_MedicineAdmin() As String
        Get
            Return Me._col_MedicineAdmin
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side without throwing. Nothing
            ' and "" compare unequal, so switching between them raises events.
            If (String.Equals(Me._col_MedicineAdmin, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MedicineAdmin = value
                Me.SendPropertyChanged("col_MedicineAdmin")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")>
    Public Property col_RDate() As DateTime
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As DateTime)
            ' Plain DateTime column with no association, compared by value like the other
            ' non-nullable scalars.
            If ((Me._col_RDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ResponsibleUserID", DbType:="Int NOT NULL")>
    Public Property col_ResponsibleUserID() As Integer
        Get
            Return Me._col_ResponsibleUserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ResponsibleUserID = value) = False) Then
                ' The responsible user id is guarded by _tbl_User1, not _tbl_User, matching the
                ' tbl_User1 association on col_ResponsibleUserID.
                If Me._tbl_User1.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ResponsibleUserID = value
                Me.SendPropertyChanged("col_ResponsibleUserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_WrittenByUserID", DbType:="Int NOT NULL")>
    Public Property col_WrittenByUserID() As Integer
        Get
            Return Me._col_WrittenByUserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_WrittenByUserID = value) = False) Then
                ' The written-by id is guarded by _tbl_User, matching the tbl_User association on
                ' col_WrittenByUserID.
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_WrittenByUserID = value
                Me.SendPropertyChanged("col_WrittenByUserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ResponsibleUserInstructions", DbType:="NVarChar(MAX)")>
    Public Property col_ResponsibleUserInstructions() As String
        Get
            Return Me._col_ResponsibleUserInstructions
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ResponsibleUserInstructions, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ResponsibleUserInstructions = value
                Me.SendPropertyChanged("col_ResponsibleUserInstructions")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other user ids, col_UserID has no association here, so it can be changed at any
    ''' time without the foreign-key check.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MedicineUnitID", DbType:="Int")>
    Public Property col_MedicineUnitID() As Nullable(Of Integer)
        Get
            Return Me._col_MedicineUnitID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_MedicineUnitID.Equals(value) = False) Then
                ' Once the unit reference is loaded or assigned, this key changes only through
                ' tbl_MedicineUnit. MedicineUnit reads this id, so its result follows whichever
                ' path set it.
                If Me._tbl_MedicineUnit.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicineUnitID = value
                Me.SendPropertyChanged("col_MedicineUnitID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LagMinutes", DbType:="Int NOT NULL")>
    Public Property col_LagMinutes() As Integer
        Get
            Return Me._col_LagMinutes
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_LagMinutes = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LagMinutes = value
                Me.SendPropertyChanged("col_LagMinutes")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(19,4) is NOT NULL, so a new object keeps the default 0 unless a value is set.
    ''' </summary>
    <Column(Storage:="_col_ChargeAmount", DbType:="Decimal(19,4) NOT NULL")>
    Public Property col_ChargeAmount() As Decimal
        Get
            Return Me._col_ChargeAmount
        End Get
        Set(ByVal value As Decimal)
            If ((Me._col_ChargeAmount = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ChargeAmount = value
                Me.SendPropertyChanged("col_ChargeAmount")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DurationDays", DbType:="Int")>
    Public Property col_DurationDays() As Nullable(Of Integer)
        Get
            Return Me._col_DurationDays
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_DurationDays.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DurationDays = value
                Me.SendPropertyChanged("col_DurationDays")
            End If
        End Set
    End Property

    <Column(Storage:="_col_StopDate", DbType:="DateTime")>
    Public Property col_StopDate() As Nullable(Of DateTime)
        Get
            Return Me._col_StopDate
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            ' Nothing here stores a database NULL, and the Nullable.Equals comparison decides
            ' whether a change is raised.
            If (Me._col_StopDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_StopDate = value
                Me.SendPropertyChanged("col_StopDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MedicinePackageID", DbType:="Int")>
    Public Property col_MedicinePackageID() As Nullable(Of Integer)
        Get
            Return Me._col_MedicinePackageID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_MedicinePackageID.Equals(value) = False) Then
                ' The package key is locked once _tbl_MedicinePackage is loaded or assigned. Use
                ' tbl_MedicinePackage to change it after that.
                If Me._tbl_MedicinePackage.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicinePackageID = value
                Me.SendPropertyChanged("col_MedicinePackageID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MedicineAdminID", DbType:="Int")>
    Public Property col_MedicineAdminID() As Nullable(Of Integer)
        Get
            Return Me._col_MedicineAdminID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_MedicineAdminID.Equals(value) = False) Then
                ' The admin key is locked once _tbl_MedicineAdmin is loaded or assigned. Use
                ' tbl_MedicineAdmin to change it after that.
                If Me._tbl_MedicineAdmin.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicineAdminID = value
                Me.SendPropertyChanged("col_MedicineAdminID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' IsForeignKey marks this side as the holder of the key: col_HospitaliseTemplateID here
    ''' matches col_ID on the template row.
    ''' </summary>
    <Association(Name:="tbl_HospitaliseTemplate_tbl_HospitaliseMedicinePlanTemplate", Storage:="_tbl_HospitaliseTemplate", ThisKey:="col_HospitaliseTemplateID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_HospitaliseTemplate() As tbl_HospitaliseTemplate
        Get
            Return Me._tbl_HospitaliseTemplate.Entity
        End Get
        Set(ByVal value As tbl_HospitaliseTemplate)
            Dim previousValue As tbl_HospitaliseTemplate = Me._tbl_HospitaliseTemplate.Entity
            ' The OrElse lets an assignment through even when it equals the current entity, as
            ' long as the reference has not been loaded or assigned yet. That first assignment
            ' marks the reference as assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_HospitaliseTemplate.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The reference is cleared before the old parent's collection is updated. If
                    ' that Remove calls back into this setter with Nothing, the call then finds
                    ' previousValue Nothing and does not remove again.
                    Me._tbl_HospitaliseTemplate.Entity = Nothing
                    previousValue.tbl_HospitaliseMedicinePlanTemplates.Remove(Me)
                End If
                Me._tbl_HospitaliseTemplate.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_HospitaliseMedicinePlanTemplates.Add(Me)
                    ' The key is written to the backing field, not through
                    ' col_HospitaliseTemplateID. That property would throw now that the reference
                    ' is assigned. Example: a template with col_ID 12 sets the key to 12.
                    Me._col_HospitaliseTemplateID = value.col_ID
                Else
                    ' The key is non-nullable, so clearing the template leaves 0 in a NOT NULL
                    ' column rather than NULL.
                    Me._col_HospitaliseTemplateID = 0
                End If
                Me.SendPropertyChanged("tbl_HospitaliseTemplate")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Medicine_tbl_HospitaliseMedicinePlanTemplate", Storage:="_tbl_Medicine", ThisKey:="col_MedicineID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Medicine() As tbl_Medicine
        Get
            Return Me._tbl_Medicine.Entity
        End Get
        Set(ByVal value As tbl_Medicine)
            Dim previousValue As tbl_Medicine = Me._tbl_Medicine.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Medicine.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Medicine.Entity = Nothing
                    previousValue.tbl_HospitaliseMedicinePlanTemplates.Remove(Me)
                End If
                Me._tbl_Medicine.Entity = value
                If ((value Is Nothing) = False) Then
                    ' The row joins the new medicine's child collection before its key is copied,
                    ' so both sides agree once the setter returns.
                    value.tbl_HospitaliseMedicinePlanTemplates.Add(Me)
                    Me._col_MedicineID = value.col_ID
                Else
                    ' Clearing the medicine leaves col_MedicineID at 0, since that column cannot
                    ' hold NULL.
                    Me._col_MedicineID = 0
                End If
                Me.SendPropertyChanged("tbl_Medicine")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DeleteRule SET NULL fits the nullable key: the row can exist with no admin entry, and
    ''' clearing the reference stores Nothing rather than 0.
    ''' </summary>
    <Association(Name:="tbl_MedicineAdmin_tbl_HospitaliseMedicinePlanTemplate", Storage:="_tbl_MedicineAdmin", ThisKey:="col_MedicineAdminID", OtherKey:="col_ID", IsForeignKey:=True, DeleteRule:="SET NULL")>
    Public Property tbl_MedicineAdmin() As tbl_MedicineAdmin
        Get
            Return Me._tbl_MedicineAdmin.Entity
        End Get
        Set(ByVal value As tbl_MedicineAdmin)
            Dim previousValue As tbl_MedicineAdmin = Me._tbl_MedicineAdmin.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_MedicineAdmin.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_MedicineAdmin.Entity = Nothing
                    previousValue.tbl_HospitaliseMedicinePlanTemplates.Remove(Me)
                End If
                Me._tbl_MedicineAdmin.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_HospitaliseMedicinePlanTemplates.Add(Me)
                    ' The key is nullable, so the parent's col_ID is wrapped in a Nullable.
                    ' Example: an admin row with col_ID 3 gives col_MedicineAdminID = 3.
                    Me._col_MedicineAdminID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_MedicineAdminID = Nothing
                End If
                Me.SendPropertyChanged("tbl_MedicineAdmin")
            End If
        End Set
    End Property

    <Association(Name:="tbl_MedicinePackage_tbl_HospitaliseMedicinePlanTemplate", Storage:="_tbl_MedicinePackage", ThisKey:="col_MedicinePackageID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_MedicinePackage() As tbl_MedicinePackage
        Get
            Return Me._tbl_MedicinePackage.Entity
        End Get
        Set(ByVal value As tbl_MedicinePackage)
            Dim previousValue As tbl_MedicinePackage = Me._tbl_MedicinePackage.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_MedicinePackage.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_MedicinePackage.Entity = Nothing
                    previousValue.tbl_HospitaliseMedicinePlanTemplates.Remove(Me)
                End If
                Me._tbl_MedicinePackage.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_HospitaliseMedicinePlanTemplates.Add(Me)
                    ' Same wrapping for the package key. Assigning Nothing below stores a NULL key
                    ' instead of 0.
                    Me._col_MedicinePackageID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_MedicinePackageID = Nothing
                End If
                Me.SendPropertyChanged("tbl_MedicinePackage")
            End If
        End Set
    End Property

    <Association(Name:="tbl_MedicineUnit_tbl_HospitaliseMedicinePlanTemplate", Storage:="_tbl_MedicineUnit", ThisKey:="col_MedicineUnitID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_MedicineUnit() As tbl_MedicineUnit
        Get
            Return Me._tbl_MedicineUnit.Entity
        End Get
        Set(ByVal value As tbl_MedicineUnit)
            Dim previousValue As tbl_MedicineUnit = Me._tbl_MedicineUnit.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_MedicineUnit.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_MedicineUnit.Entity = Nothing
                    previousValue.tbl_HospitaliseMedicinePlanTemplates.Remove(Me)
                End If
                ' After this assignment, HasLoadedOrAssignedValue is True, so col_MedicineUnitID
                ' can no longer be set directly.
                Me._tbl_MedicineUnit.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_HospitaliseMedicinePlanTemplates.Add(Me)
                    Me._col_MedicineUnitID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_MedicineUnitID = Nothing
                End If
                Me.SendPropertyChanged("tbl_MedicineUnit")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This user reference follows col_WrittenByUserID and adds the row to the user's
    ''' tbl_HospitaliseMedicinePlanTemplates collection.
    ''' </summary>
    <Association(Name:="tbl_User_tbl_HospitaliseMedicinePlanTemplate", Storage:="_tbl_User", ThisKey:="col_WrittenByUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(ByVal value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_HospitaliseMedicinePlanTemplates.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_HospitaliseMedicinePlanTemplates.Add(Me)
                    Me._col_WrittenByUserID = value.col_ID
                Else
                    ' Clearing the writing user leaves col_WrittenByUserID at 0, because the
                    ' column is NOT NULL.
                    Me._col_WrittenByUserID = 0
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The second association to tbl_User follows col_ResponsibleUserID. It needs its own reference
    ''' and collection so one row can name two different users.
    ''' </summary>
    <Association(Name:="tbl_User_tbl_HospitaliseMedicinePlanTemplate1", Storage:="_tbl_User1", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User1() As tbl_User
        Get
            Return Me._tbl_User1.Entity
        End Get
        Set(ByVal value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User1.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_User1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_User1.Entity = Nothing
                    ' The row is taken out of tbl_HospitaliseMedicinePlanTemplates1, not
                    ' tbl_HospitaliseMedicinePlanTemplates, so a responsible-user change never
                    ' disturbs the written-by collection of the same user.
                    previousValue.tbl_HospitaliseMedicinePlanTemplates1.Remove(Me)
                End If
                Me._tbl_User1.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_HospitaliseMedicinePlanTemplates1.Add(Me)
                    ' Example: assigning a user with col_ID 7 sets the responsible key to 7, while
                    ' the written-by key keeps its own value.
                    Me._col_ResponsibleUserID = value.col_ID
                Else
                    Me._col_ResponsibleUserID = 0
                End If
                Me.SendPropertyChanged("tbl_User1")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every setter calls this before it writes its field, with the shared empty-name args. It
    ''' raises the event only when a handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Every setter calls this after it writes its field, passing the property name. Association
    ''' setters pass the association property name, not the key column that changed with it.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
