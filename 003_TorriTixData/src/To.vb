' Maps two LINQ to SQL tables: one for examinations and one for price journal entries that link an
' examination, two anatomy levels and a price journal. Every mapped setter skips equal values and
' raises PropertyChanging before the write and PropertyChanged after it, which lets the
' DataContext track the edit. Each foreign-key column is kept in step with its EntityRef: the
' reference setter unlinks this entity from the old parent's collection, links it into the new one
' and copies the parent's col_ID. The scalar key setter refuses a change once the reference is
' loaded or assigned. On insert and update, OnValidate stamps col_UserID, runs Validate and throws
' if errors were collected.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Common.Bll
Imports Torritix.Common.Resources
Imports System.Linq.Expressions
Imports Torritix.Common
Imports Torritix.Security

#Region "tbl_RadExamination"
''' <summary>
''' Onderzoek
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_RadExamination")>
Public Class tbl_RadExamination
    Inherits EntityBase
    Implements ILinqToSqlValidate, Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Shared by every PropertyChanging raise in this class; it carries an empty property name, so
    ''' one instance can be reused instead of allocating new args on each write.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_RadAnatomyLevel2ID As Integer

    Private _col_Description As String

    Private _col_Order As System.Nullable(Of Integer)

    Private _col_UserID As System.Nullable(Of Integer)

    ''' <summary>
    ''' Child price journal entries whose col_RadExaminationID equals this col_ID; the attach and
    ''' detach callbacks passed in New keep their back-references in step.
    ''' </summary>
    Private _tbl_RadExaminationPriceJournals As EntitySet(Of tbl_RadExaminationPriceJournal)

    ''' <summary>
    ''' Holds the parent anatomy level; HasLoadedOrAssignedValue stays False until the reference is
    ''' loaded or set, and col_RadAnatomyLevel2ID's setter checks it.
    ''' </summary>
    Private _tbl_RadAnatomyLevel2 As EntityRef(Of tbl_RadAnatomyLevel2)
#Region "Validate"
    ''' <summary>
    ''' Collects errors rather than throwing; OnValidate turns any collected error into an
    ''' exception.
    ''' </summary>
    Sub Validate() Implements ILinqToSqlValidate.Validate
        ' Cleared first so errors from an earlier run on the same instance don't pile up and block
        ' a save that is now valid.
        ClearAllErrors()

        ' String.IsNullOrEmpty catches both Nothing and "", so a new instance whose description
        ' was never set fails here; the property name is taken from the lambda rather than typed
        ' as a string.
        If String.IsNullOrEmpty(col_Description) Then AddRequiredField(MemberInfo.GetPropertyName(Of tbl_RadExamination, String)(Function(w) w.col_Description))

    End Sub
    ''' <summary>
    ''' Returns the identity key, which stays 0 for a new entity until the insert reads the
    ''' generated value back (AutoSync.OnInsert on col_ID).
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' LINQ to SQL looks up a method with this name and ChangeAction parameter and calls it while
    ''' submitting changes; Delete and None actions skip every step below.
    ''' </summary>
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        If action = ChangeAction.Insert Or action = ChangeAction.Update Then
            ' Overwrites col_UserID on each insert and update, so a value assigned earlier by the
            ' caller does not survive; it is set before Validate runs.
            col_UserID = User.UserId
            Validate()
            ' Must follow Validate, because only errors collected by that run are reported.
            ThrowExceptionOnValidationError()
        End If
    End Sub
#End Region

    Public Sub New()
        MyBase.New
        ' The callbacks run when an entry is added to or removed from this set, so they also fire
        ' for Assign and for the reference setter on the entry side.
        Me._tbl_RadExaminationPriceJournals = New EntitySet(Of tbl_RadExaminationPriceJournal)(AddressOf Me.attach_tbl_RadExaminationPriceJournals, AddressOf Me.detach_tbl_RadExaminationPriceJournals)

        ' Starts empty, so the first assignment to tbl_RadAnatomyLevel2 always passes its change
        ' check, even when Nothing is assigned.
        Me._tbl_RadAnatomyLevel2 = New EntityRef(Of tbl_RadAnatomyLevel2)
    End Sub

    ''' <summary>
    ''' Identity primary key generated by the database; AutoSync.OnInsert copies the new value into
    ''' this field after the insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            If ((Me._col_ID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RadAnatomyLevel2ID", DbType:="Int NOT NULL")>
    Public Property col_RadAnatomyLevel2ID() As Integer
        Get
            Return Me._col_RadAnatomyLevel2ID
        End Get
        Set
            If ((Me._col_RadAnatomyLevel2ID = value) _
                        = False) Then
                ' Once the parent reference is loaded or assigned, the key may only change through
                ' tbl_RadAnatomyLevel2; writing it here would leave the key and the reference
                ' disagreeing.
                If Me._tbl_RadAnatomyLevel2.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_RadAnatomyLevel2ID = value
                Me.SendPropertyChanged("col_RadAnatomyLevel2ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Validate checks only that the value is not empty; the column type is NVarChar(50).
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Description", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_Description() As String
        Get
            Return Me._col_Description
        End Get
        Set
            ' The shared String.Equals treats two Nothing values as equal and does not throw when
            ' the field is Nothing, unlike calling Equals on the field.
            If (String.Equals(Me._col_Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Description = value
                Me.SendPropertyChanged("col_Description")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Order", DbType:="Int")>
    Public Property col_Order() As System.Nullable(Of Integer)
        Get
            Return Me._col_Order
        End Get
        Set
            ' Nullable Equals treats two empty values as equal and an empty value as different
            ' from any number, so switching from Nothing to 0 still raises both events.
            If (Me._col_Order.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Order = value
                Me.SendPropertyChanged("col_Order")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RadExamination_tbl_RadExaminationPriceJournal", Storage:="_tbl_RadExaminationPriceJournals", ThisKey:="col_ID", OtherKey:="col_RadExaminationID")>
    Public Property tbl_RadExaminationPriceJournals() As EntitySet(Of tbl_RadExaminationPriceJournal)
        Get
            Return Me._tbl_RadExaminationPriceJournals
        End Get
        Set
            ' Assign replaces the contents of the existing EntitySet rather than swapping in the
            ' passed instance, so the attach and detach callbacks stay wired.
            Me._tbl_RadExaminationPriceJournals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Foreign-key side of the link: col_RadAnatomyLevel2ID refers to the parent's col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RadAnatomyLevel2_tbl_RadExamination", Storage:="_tbl_RadAnatomyLevel2", ThisKey:="col_RadAnatomyLevel2ID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_RadAnatomyLevel2() As tbl_RadAnatomyLevel2
        Get
            Return Me._tbl_RadAnatomyLevel2.Entity
        End Get
        Set
            Dim previousValue As tbl_RadAnatomyLevel2 = Me._tbl_RadAnatomyLevel2.Entity
            ' The second test lets an explicit assignment go through even when it equals the
            ' current value, as long as the reference was never loaded or assigned; this marks it
            ' as assigned.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_RadAnatomyLevel2.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' The reference is cleared before removing from the old parent's collection;
                    ' if that removal writes back to this property, the setter then sees no change
                    ' and does not run again.
                    Me._tbl_RadAnatomyLevel2.Entity = Nothing
                    previousValue.tbl_RadExaminations.Remove(Me)
                End If
                ' Set before Add for the same reason: a write back from the new parent's
                ' collection finds the value already in place.
                Me._tbl_RadAnatomyLevel2.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_RadExaminations.Add(Me)
                    ' Writes the field directly, because the col_RadAnatomyLevel2ID setter would
                    ' throw now that the reference is assigned; only the reference name is raised
                    ' in PropertyChanged.
                    Me._col_RadAnatomyLevel2ID = value.col_ID
                Else
                    ' The key is a plain Integer, so Nothing stores 0; a detached examination is
                    ' left with col_RadAnatomyLevel2ID = 0.
                    Me._col_RadAnatomyLevel2ID = Nothing
                End If
                Me.SendPropertyChanged("tbl_RadAnatomyLevel2")
            End If
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Called before each write so that change tracking can note the entity's original state.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' RaiseEvent does nothing when there are no handlers; the check also skips building the event
    ''' args.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Runs when an entry is added to tbl_RadExaminationPriceJournals. Setting its reference goes
    ''' through that entry's setter, which sees the reference already equal to Me when the add came
    ''' from the entry side, so it does not run again.
    ''' </summary>
    Private Sub attach_tbl_RadExaminationPriceJournals(ByVal entity As tbl_RadExaminationPriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_RadExamination = Me
    End Sub

    ''' <summary>
    ''' Runs when an entry leaves the set. Setting its reference to Nothing clears that entry's
    ''' nullable col_RadExaminationID to no value.
    ''' </summary>
    Private Sub detach_tbl_RadExaminationPriceJournals(ByVal entity As tbl_RadExaminationPriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_RadExamination = Nothing
    End Sub
End Class

#End Region

#Region "tbl_RadExaminationPriceJournal"
''' <summary>
''' Onderzoek Prijsboekje
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_RadExaminationPriceJournal")>
Public Class tbl_RadExaminationPriceJournal
    Inherits EntityBase
    Implements ILinqToSqlValidate, Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared empty-named args instance, reused by every PropertyChanging raise in this class.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_PriceJournalID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    ''' <summary>
    ''' The level 2 and examination keys are nullable, so an entry may lack them; the level 1 and
    ''' price journal keys below are plain Integers and fall back to 0 when their references are
    ''' cleared.
    ''' </summary>
    Private _col_RadAnatomyLevel2ID As System.Nullable(Of Integer)

    Private _col_RadExaminationID As System.Nullable(Of Integer)

    Private _col_RadAnatomyLevel1ID As Integer

    Private _tbl_RadAnatomyLevel1 As EntityRef(Of tbl_RadAnatomyLevel1)

    Private _tbl_RadAnatomyLevel2 As EntityRef(Of tbl_RadAnatomyLevel2)

    Private _tbl_RadExamination As EntityRef(Of tbl_RadExamination)

    Private _tbl_PriceJournal As EntityRef(Of tbl_PriceJournal)
#Region "Validate"
    ''' <summary>
    ''' Only the price journal key is checked; ClearAllErrors drops results from any earlier run
    ''' first.
    ''' </summary>
    Sub Validate() Implements ILinqToSqlValidate.Validate
        ClearAllErrors()

        ' 0 is treated as missing. Setting tbl_PriceJournal to Nothing stores 0 in
        ' col_PriceJournalID, so the next insert or update of that entry fails here with
        ' ExaminationPriceJournalNotValid.
        If col_PriceJournalID = 0 Then AddValidationError(ErrorsRes.ExaminationPriceJournalNotValid, MemberInfo.GetPropertyName(Of tbl_RadExaminationPriceJournal, Integer)(Function(w) w.col_PriceJournalID))
    End Sub
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Same flow as in tbl_RadExamination: Insert or Update stamps col_UserID, validates, then
    ''' throws on any collected error; deletes pass through.
    ''' </summary>
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        If action = ChangeAction.Insert Or action = ChangeAction.Update Then
            col_UserID = User.UserId
            Validate()
            ThrowExceptionOnValidationError()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' All four references start unloaded and unassigned, so their key setters work freely until a
    ''' reference is loaded or set.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me._tbl_RadAnatomyLevel1 = New EntityRef(Of tbl_RadAnatomyLevel1)

        Me._tbl_RadAnatomyLevel2 = New EntityRef(Of tbl_RadAnatomyLevel2)

        Me._tbl_RadExamination = New EntityRef(Of tbl_RadExamination)

        Me._tbl_PriceJournal = New EntityRef(Of tbl_PriceJournal)
    End Sub

    ''' <summary>
    ''' Identity key; reads 0 until the insert returns the generated value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            If ((Me._col_ID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceJournalID", DbType:="Int NOT NULL")>
    Public Property col_PriceJournalID() As Integer
        Get
            Return Me._col_PriceJournalID
        End Get
        Set
            If ((Me._col_PriceJournalID = value) _
                        = False) Then
                ' Blocked after tbl_PriceJournal is loaded or assigned; change the reference
                ' instead, which updates this key itself.
                If Me._tbl_PriceJournal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_PriceJournalID = value
                Me.SendPropertyChanged("col_PriceJournalID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RadAnatomyLevel2ID", DbType:="Int")>
    Public Property col_RadAnatomyLevel2ID() As System.Nullable(Of Integer)
        Get
            Return Me._col_RadAnatomyLevel2ID
        End Get
        Set
            ' Nullable comparison: assigning Nothing when the field already has no value raises no
            ' events and skips the reference check.
            If (Me._col_RadAnatomyLevel2ID.Equals(value) = False) Then
                If Me._tbl_RadAnatomyLevel2.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_RadAnatomyLevel2ID = value
                Me.SendPropertyChanged("col_RadAnatomyLevel2ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RadExaminationID", DbType:="Int")>
    Public Property col_RadExaminationID() As System.Nullable(Of Integer)
        Get
            Return Me._col_RadExaminationID
        End Get
        Set
            If (Me._col_RadExaminationID.Equals(value) = False) Then
                If Me._tbl_RadExamination.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_RadExaminationID = value
                Me.SendPropertyChanged("col_RadExaminationID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable level 1 key with no check in Validate; a new entry keeps 0 until a reference or
    ''' value is assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RadAnatomyLevel1ID", DbType:="Int NOT NULL")>
    Public Property col_RadAnatomyLevel1ID() As Integer
        Get
            Return Me._col_RadAnatomyLevel1ID
        End Get
        Set
            If ((Me._col_RadAnatomyLevel1ID = value) _
                        = False) Then
                If Me._tbl_RadAnatomyLevel1.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_RadAnatomyLevel1ID = value
                Me.SendPropertyChanged("col_RadAnatomyLevel1ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RadAnatomyLevel1_tbl_RadExaminationPriceJournal", Storage:="_tbl_RadAnatomyLevel1", ThisKey:="col_RadAnatomyLevel1ID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_RadAnatomyLevel1() As tbl_RadAnatomyLevel1
        Get
            Return Me._tbl_RadAnatomyLevel1.Entity
        End Get
        Set
            Dim previousValue As tbl_RadAnatomyLevel1 = Me._tbl_RadAnatomyLevel1.Entity
            ' As in the other reference setters, this also runs when the value is unchanged but
            ' the reference was never loaded or assigned, which marks it assigned.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_RadAnatomyLevel1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_RadAnatomyLevel1.Entity = Nothing
                    previousValue.tbl_RadExaminationPriceJournals.Remove(Me)
                End If
                Me._tbl_RadAnatomyLevel1.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_RadExaminationPriceJournals.Add(Me)
                    Me._col_RadAnatomyLevel1ID = value.col_ID
                Else
                    ' Integer field, so clearing the reference stores 0 rather than no value.
                    Me._col_RadAnatomyLevel1ID = Nothing
                End If
                Me.SendPropertyChanged("tbl_RadAnatomyLevel1")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RadAnatomyLevel2_tbl_RadExaminationPriceJournal", Storage:="_tbl_RadAnatomyLevel2", ThisKey:="col_RadAnatomyLevel2ID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_RadAnatomyLevel2() As tbl_RadAnatomyLevel2
        Get
            Return Me._tbl_RadAnatomyLevel2.Entity
        End Get
        Set
            Dim previousValue As tbl_RadAnatomyLevel2 = Me._tbl_RadAnatomyLevel2.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_RadAnatomyLevel2.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_RadAnatomyLevel2.Entity = Nothing
                    previousValue.tbl_RadExaminationPriceJournals.Remove(Me)
                End If
                Me._tbl_RadAnatomyLevel2.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_RadExaminationPriceJournals.Add(Me)
                    Me._col_RadAnatomyLevel2ID = value.col_ID
                Else
                    ' Nullable field: clearing the reference leaves col_RadAnatomyLevel2ID with no
                    ' value, unlike the Integer keys.
                    Me._col_RadAnatomyLevel2ID = Nothing
                End If
                Me.SendPropertyChanged("tbl_RadAnatomyLevel2")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RadExamination_tbl_RadExaminationPriceJournal", Storage:="_tbl_RadExamination", ThisKey:="col_RadExaminationID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_RadExamination() As tbl_RadExamination
        Get
            Return Me._tbl_RadExamination.Entity
        End Get
        Set
            Dim previousValue As tbl_RadExamination = Me._tbl_RadExamination.Entity
            ' Both ends of this link are in this file: Add and Remove on the examination's set
            ' call its attach and detach callbacks, which assign back into this property.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_RadExamination.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' Cleared first, so when Remove runs the detach callback and it assigns
                    ' Nothing here, the setter finds Nothing already stored and a loaded
                    ' reference, and returns without running again.
                    Me._tbl_RadExamination.Entity = Nothing
                    previousValue.tbl_RadExaminationPriceJournals.Remove(Me)
                End If
                ' Stored before Add, so the attach callback's assignment of the same examination
                ' matches and is a no-op.
                Me._tbl_RadExamination.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_RadExaminationPriceJournals.Add(Me)
                    ' Copies the parent's current col_ID; for an examination not yet inserted,
                    ' that is still 0 at this point.
                    Me._col_RadExaminationID = value.col_ID
                Else
                    ' Nullable key, so a cleared examination reference leaves no value rather than
                    ' 0.
                    Me._col_RadExaminationID = Nothing
                End If
                Me.SendPropertyChanged("tbl_RadExamination")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_RadExaminationPriceJournal", Storage:="_tbl_PriceJournal", ThisKey:="col_PriceJournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_PriceJournal() As tbl_PriceJournal
        Get
            Return Me._tbl_PriceJournal.Entity
        End Get
        Set
            ' Same unlink, link and key copy steps as the other references, keyed on
            ' col_PriceJournalID.
            Dim previousValue As tbl_PriceJournal = Me._tbl_PriceJournal.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_PriceJournal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_PriceJournal.Entity = Nothing
                    previousValue.tbl_RadExaminationPriceJournals.Remove(Me)
                End If
                Me._tbl_PriceJournal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_RadExaminationPriceJournals.Add(Me)
                    Me._col_PriceJournalID = value.col_ID
                Else
                    ' Stores 0 in the Integer key, which Validate rejects on the next insert or
                    ' update.
                    Me._col_PriceJournalID = Nothing
                End If
                Me.SendPropertyChanged("tbl_PriceJournal")
            End If
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised before every write in this class; the args carry no property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new args object is built for each name, and only when a handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

#End Region
