' Maps two linked tables to LINQ to SQL entities. Each tbl_RadAnatomyLevel1 row belongs to one
' tbl_RadModality and owns tbl_RadAnatomyLevel2 rows, and each second-level row owns examination
' rows; both levels also own price journal rows. Setters raise changing and changed notifications
' only when the value really differs, and the data context's change tracking relies on these. A
' child's reference setter and its parent's EntitySet callbacks each update the other, so both
' sides of an association stay in step. On insert or update, the OnValidate hook stamps the user,
' runs Validate and then calls ThrowExceptionOnValidationError.
Imports Torritix.Common.Bll
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.Data.SqlClient

<Table(Name:="dbo.tbl_RadAnatomyLevel1")>
Partial Public Class tbl_RadAnatomyLevel1
	Inherits EntityBase
       Implements INotifyPropertyChanging
       Implements INotifyPropertyChanged
       Implements ILinqToSqlValidate

#Region "Validate"
       ''' <summary>
       ''' Called from OnValidate just before ThrowExceptionOnValidationError; being public, it can
       ''' also be run on its own to collect errors without saving. The only rule is that
       ''' col_Description holds text: Nothing and "" fail, while a string of spaces passes because
       ''' IsNullOrEmpty does not trim.
       ''' </summary>
       Public Sub Validate() Implements ILinqToSqlValidate.Validate

           ClearAllErrors()

           ' The property name comes from a lambda rather than a string literal, so a rename of
           ' col_Description is followed by the compiler.
           If System.String.IsNullOrEmpty(col_Description) Then AddRequiredField(Common.MemberInfo.GetPropertyName(Function(w As tbl_RadAnatomyLevel1) w.col_Description))

       End Sub

#End Region

       ''' <summary>
       ''' Returns the database identity, which stays 0 on a new entity until its insert is
       ''' submitted and AutoSync copies the generated value back.
       ''' </summary>
       Public Overrides Function GetID() As Integer
           Return Me.col_ID
       End Function

       ''' <summary>
       ''' LINQ to SQL calls a method with this name and ChangeAction parameter for each pending
       ''' change during SubmitChanges. Deletes fall through untouched: no user stamp and no
       ''' validation, so a row with an empty description can still be deleted.
       ''' </summary>
       Private Sub OnValidate(ByVal action As ChangeAction)
           If action = ChangeAction.Insert Or action = ChangeAction.Update Then
               ' Assigned through the property rather than the field, so the stamp raises change
               ' notifications like any other edit and is written with the same insert or update.
               col_UserID = Security.User.UserId
               Validate()
               ' Must come after Validate so it sees this pass's result; an exception here
               ' propagates out of SubmitChanges and stops the submit.
               ThrowExceptionOnValidationError()
           End If
       End Sub

       Private _col_ID As Integer
       ''' <summary>
       ''' IsDbGenerated with AutoSync.OnInsert: the column is left out of the INSERT and read back
       ''' afterwards, so a value set by hand on a new entity does not choose the key.
       ''' </summary>
       <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
       Public Property col_ID() As Integer
           Get
               Return Me._col_ID
           End Get
           Set(ByVal value As Integer)
               ' Equal values skip the body, so reassigning the same ID raises no events.
               If ((Me._col_ID = value) = False) Then
                   Me.SendPropertyChanging()
                   Me._col_ID = value
                   Me.SendPropertyChanged("col_ID")
               End If
           End Set
       End Property

       Private _col_RadModalityID As Integer
       <Column(Storage:="_col_RadModalityID", DbType:="Int NOT NULL")>
       Public Property col_RadModalityID() As Integer
           Get
               Return Me._col_RadModalityID
           End Get
           Set(ByVal value As Integer)
               If ((Me._col_RadModalityID = value) = False) Then
                   ' Once the tbl_RadModality reference has been loaded or assigned, the key may
                   ' only change through that reference; a differing raw key would leave the two
                   ' disagreeing, so it throws. Setting the same value is still allowed because
                   ' the equality test above exits first.
                   If Me._tbl_RadModality.HasLoadedOrAssignedValue Then
                       Throw New ForeignKeyReferenceAlreadyHasValueException()
                   End If
                   Me.SendPropertyChanging()
                   Me._col_RadModalityID = value
                   Me.SendPropertyChanged("col_RadModalityID")
               End If
           End Set
       End Property

       Private _col_Description As String
       ''' <summary>
       ''' CanBeNull False applies to the database column; in memory the field may still be Nothing
       ''' until Validate rejects it before a save.
       ''' </summary>
       <Column(Storage:="_col_Description", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
       Public Property col_Description() As String
           Get
               Return Me._col_Description
           End Get
           Set(ByVal value As String)
               ' String.Equals is ordinal and case-sensitive, so "Head" to "HEAD" counts as a
               ' change, and Nothing and "" are treated as different values.
               If String.Equals(Me._col_Description, value) = False Then
                   Me.SendPropertyChanging()
                   Me._col_Description = value
                   Me.SendPropertyChanged("col_Description")
               End If
           End Set
       End Property

       Private _col_Order As System.Nullable(Of Integer)
       <Column(Storage:="_col_Order", DbType:="Int")>
       Public Property col_Order() As System.Nullable(Of Integer)
           Get
               Return Me._col_Order
           End Get
           Set(ByVal value As System.Nullable(Of Integer))
               ' Nullable Equals treats two empty values as equal and compares the integers
               ' otherwise, so Nothing to Nothing raises no events while Nothing to 0 does.
               If Me._col_Order.Equals(value) = False Then
                   Me.SendPropertyChanging()
                   Me._col_Order = value
                   Me.SendPropertyChanged("col_Order")
               End If
           End Set
       End Property

       ''' <summary>
       ''' Overwritten by OnValidate on every insert or update, so a value set by callers is
       ''' replaced before it reaches the database.
       ''' </summary>
       Private _col_UserID As System.Nullable(Of Integer)
       <Column(Storage:="_col_UserID", DbType:="Int")>
       Public Property col_UserID() As System.Nullable(Of Integer)
           Get
               Return Me._col_UserID
           End Get
           Set(ByVal value As System.Nullable(Of Integer))
               If Me._col_UserID.Equals(value) = False Then
                   Me.SendPropertyChanging()
                   Me._col_UserID = value
                   Me.SendPropertyChanged("col_UserID")
               End If
           End Set
       End Property

       Private _col_IsSubLevelsLocked As System.Nullable(Of Integer)
       <Column(Storage:="_col_IsSubLevelsLocked", DbType:="Int")>
       Public Property col_IsSubLevelsLocked() As System.Nullable(Of Integer)
           Get
               Return Me._col_IsSubLevelsLocked
           End Get
           Set(ByVal value As System.Nullable(Of Integer))
               If Me._col_IsSubLevelsLocked.Equals(value) = False Then
                   Me.SendPropertyChanging()
                   Me._col_IsSubLevelsLocked = value
                   Me.SendPropertyChanged("col_IsSubLevelsLocked")
               End If
           End Set
       End Property

       Private _tbl_RadAnatomyLevel2s As EntitySet(Of tbl_RadAnatomyLevel2)

       ''' <summary>
       ''' Child rows whose col_RadAnatomyLevel1ID equals this col_ID; the set is created in the
       ''' constructor with callbacks that point each child back here.
       ''' </summary>
       <Association(Name:="tbl_RadAnatomyLevel1_tbl_RadAnatomyLevel2", Storage:="_tbl_RadAnatomyLevel2s", ThisKey:="col_ID", OtherKey:="col_RadAnatomyLevel1ID")>
       Public Property tbl_RadAnatomyLevel2s() As EntitySet(Of tbl_RadAnatomyLevel2)
           Get
               Return Me._tbl_RadAnatomyLevel2s
           End Get
           Set(ByVal value As EntitySet(Of tbl_RadAnatomyLevel2))
               ' Assign copies the items of value into the existing set instead of replacing the
               ' field, so the callbacks stay in place and run for each item added or removed.
               Me._tbl_RadAnatomyLevel2s.Assign(value)
           End Set
       End Property

       Private _tbl_RadExaminationPriceJournals As EntitySet(Of tbl_RadExaminationPriceJournal)

       ''' <summary>
       ''' Price journal rows linked through their col_RadAnatomyLevel1ID, wired the same way as the
       ''' second-level set.
       ''' </summary>
       <Association(Name:="tbl_RadAnatomyLevel1_tbl_RadExaminationPriceJournal", Storage:="_tbl_RadExaminationPriceJournals", ThisKey:="col_ID", OtherKey:="col_RadAnatomyLevel1ID")>
       Public Property tbl_RadExaminationPriceJournals() As EntitySet(Of tbl_RadExaminationPriceJournal)
           Get
               Return Me._tbl_RadExaminationPriceJournals
           End Get
           Set(ByVal value As EntitySet(Of tbl_RadExaminationPriceJournal))
               Me._tbl_RadExaminationPriceJournals.Assign(value)
           End Set
       End Property

       ''' <summary>
       ''' HasLoadedOrAssignedValue on this reference turns true after a load or any assignment, and
       ''' that is what locks col_RadModalityID against direct changes.
       ''' </summary>
       Private _tbl_RadModality As EntityRef(Of tbl_RadModality)

       <Association(Name:="tbl_RadModality_tbl_RadAnatomyLevel1", Storage:="_tbl_RadModality", ThisKey:="col_RadModalityID", OtherKey:="col_ID", IsForeignKey:=True)>
       Public Property tbl_RadModality() As tbl_RadModality
           Get
               Return Me._tbl_RadModality.Entity
           End Get
           Set(ByVal value As tbl_RadModality)
               Dim previousValue As tbl_RadModality = Me._tbl_RadModality.Entity
               ' The second test lets the first assignment through even when it equals the current
               ' Entity, for example Nothing on a fresh reference, so the reference counts as
               ' assigned afterwards.
               If (Object.Equals(previousValue, value) = False) OrElse (Me._tbl_RadModality.HasLoadedOrAssignedValue = False) Then
                   Me.SendPropertyChanging()
                   ' The reference is cleared before removing this row from the old modality's
                   ' collection, so if that collection's callback assigns Nothing back to this
                   ' property, the nested call finds nothing to change.
                   If (Not (previousValue) Is Nothing) Then
                       Me._tbl_RadModality.Entity = Nothing
                       previousValue.tbl_RadAnatomyLevel1s.Remove(Me)
                   End If
                   Me._tbl_RadModality.Entity = value
                   If (Not (value) Is Nothing) Then
                       value.tbl_RadAnatomyLevel1s.Add(Me)
                       ' The key field is written directly because going through col_RadModalityID
                       ' would now throw. A modality whose col_ID is 7 sets the key to 7; one not
                       ' yet inserted gives 0.
                       Me._col_RadModalityID = value.col_ID
                   Else
                       ' Clearing the reference leaves the key at 0, the Integer default, since
                       ' the field cannot hold Nothing.
                       Me._col_RadModalityID = CType(Nothing, Integer)
                   End If
                   ' Only the reference name is reported; the key change made above raises no
                   ' changed event of its own.
                   Me.SendPropertyChanged("tbl_RadModality")
               End If
           End Set
       End Property

#Region "Notify property changed"
       Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
       Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
       ''' <summary>
       ''' One shared instance with an empty property name serves every changing event, so
       ''' PropertyChanging listeners cannot tell which property is about to change.
       ''' </summary>
       Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

       Protected Overridable Sub SendPropertyChanging()
           ' Raises only when a handler is attached; a data context that tracks this entity
           ' subscribes here.
           If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                       ) Then
               RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
           End If
       End Sub

       Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
           If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                       ) Then
               ' A new args object is made per call so the changed event carries the property
               ' name, unlike the shared changing args.
               RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
           End If
       End Sub
#End Region

       Public Sub New()
           MyBase.New
           ' Both sets get their callbacks here, so the collection properties never return
           ' Nothing; the EntityRef starts neither loaded nor assigned.
           Me._tbl_RadAnatomyLevel2s = New EntitySet(Of tbl_RadAnatomyLevel2)(AddressOf Me.attach_tbl_RadAnatomyLevel2s, AddressOf Me.detach_tbl_RadAnatomyLevel2s)
           Me._tbl_RadExaminationPriceJournals = New EntitySet(Of tbl_RadExaminationPriceJournal)(AddressOf Me.attach_tbl_RadExaminationPriceJournals, AddressOf Me.detach_tbl_RadExaminationPriceJournals)
           Me._tbl_RadModality = New EntityRef(Of tbl_RadModality)()
       End Sub

       ''' <summary>
       ''' Runs when a child is added to tbl_RadAnatomyLevel2s: setting the child's reference to
       ''' this row also makes that setter copy this col_ID into the child's col_RadAnatomyLevel1ID.
       ''' </summary>
       Private Sub attach_tbl_RadAnatomyLevel2s(ByVal entity As tbl_RadAnatomyLevel2)
           Me.SendPropertyChanging()
           entity.tbl_RadAnatomyLevel1 = Me
       End Sub

       ''' <summary>
       ''' Runs when a child is removed; the child's reference setter then sets its
       ''' col_RadAnatomyLevel1ID to 0.
       ''' </summary>
       Private Sub detach_tbl_RadAnatomyLevel2s(ByVal entity As tbl_RadAnatomyLevel2)
           Me.SendPropertyChanging()
           entity.tbl_RadAnatomyLevel1 = Nothing
       End Sub

       ''' <summary>
       ''' Same wiring for price journal rows: adding one to the set points its tbl_RadAnatomyLevel1
       ''' at this row.
       ''' </summary>
       Private Sub attach_tbl_RadExaminationPriceJournals(ByVal entity As tbl_RadExaminationPriceJournal)
           Me.SendPropertyChanging()
           entity.tbl_RadAnatomyLevel1 = Me
       End Sub

       ''' <summary>
       ''' Removing a price journal row from the set clears its tbl_RadAnatomyLevel1.
       ''' </summary>
       Private Sub detach_tbl_RadExaminationPriceJournals(ByVal entity As tbl_RadExaminationPriceJournal)
           Me.SendPropertyChanging()
           entity.tbl_RadAnatomyLevel1 = Nothing
       End Sub

   End Class

   <Table(Name:="dbo.tbl_RadAnatomyLevel2")>
   Partial Public Class tbl_RadAnatomyLevel2
       Inherits EntityBase
       Implements INotifyPropertyChanging
       Implements INotifyPropertyChanged
       Implements ILinqToSqlValidate

#Region "Validate"
       ''' <summary>
       ''' Same single rule as the first level: col_Description must be neither Nothing nor empty.
       ''' </summary>
       Public Sub Validate() Implements ILinqToSqlValidate.Validate

           ClearAllErrors()

           If System.String.IsNullOrEmpty(col_Description) Then AddRequiredField(Common.MemberInfo.GetPropertyName(Function(w As tbl_RadAnatomyLevel2) w.col_Description))

       End Sub

#End Region

       Public Overrides Function GetID() As Integer
           Return Me.col_ID
       End Function

       ''' <summary>
       ''' Same hook as the first level: inserts and updates get the user stamp and validation, and
       ''' deletes skip both.
       ''' </summary>
       Private Sub OnValidate(ByVal action As ChangeAction)
           If action = ChangeAction.Insert Or action = ChangeAction.Update Then
               col_UserID = Security.User.UserId
               Validate()
               ThrowExceptionOnValidationError()
           End If
       End Sub

       Private _col_ID As Integer
       ''' <summary>
       ''' Database-generated identity, read back after insert; 0 until then, which is also what
       ''' GetID returns.
       ''' </summary>
       <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
       Public Property col_ID() As Integer
           Get
               Return Me._col_ID
           End Get
           Set(ByVal value As Integer)
               If ((Me._col_ID = value) = False) Then
                   Me.SendPropertyChanging()
                   Me._col_ID = value
                   Me.SendPropertyChanged("col_ID")
               End If
           End Set
       End Property

       Private _col_RadAnatomyLevel1ID As Integer
       <Column(Storage:="_col_RadAnatomyLevel1ID", DbType:="Int NOT NULL")>
       Public Property col_RadAnatomyLevel1ID() As Integer
           Get
               Return Me._col_RadAnatomyLevel1ID
           End Get
           Set(ByVal value As Integer)
               If ((Me._col_RadAnatomyLevel1ID = value) = False) Then
                   ' Mirrors the modality key rule: once tbl_RadAnatomyLevel1 is loaded or
                   ' assigned, move this row to another first level through that reference, not
                   ' this key.
                   If Me._tbl_RadAnatomyLevel1.HasLoadedOrAssignedValue Then
                       Throw New ForeignKeyReferenceAlreadyHasValueException()
                   End If
                   Me.SendPropertyChanging()
                   Me._col_RadAnatomyLevel1ID = value
                   Me.SendPropertyChanged("col_RadAnatomyLevel1ID")
               End If
           End Set
       End Property

       Private _col_Description As String
       <Column(Storage:="_col_Description", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
       Public Property col_Description() As String
           Get
               Return Me._col_Description
           End Get
           Set(ByVal value As String)
               If String.Equals(Me._col_Description, value) = False Then
                   Me.SendPropertyChanging()
                   Me._col_Description = value
                   Me.SendPropertyChanged("col_Description")
               End If
           End Set
       End Property

       Private _col_Order As System.Nullable(Of Integer)
       <Column(Storage:="_col_Order", DbType:="Int")>
       Public Property col_Order() As System.Nullable(Of Integer)
           Get
               Return Me._col_Order
           End Get
           Set(ByVal value As System.Nullable(Of Integer))
               If Me._col_Order.Equals(value) = False Then
                   Me.SendPropertyChanging()
                   Me._col_Order = value
                   Me.SendPropertyChanged("col_Order")
               End If
           End Set
       End Property

       Private _col_UserID As System.Nullable(Of Integer)
       <Column(Storage:="_col_UserID", DbType:="Int")>
       Public Property col_UserID() As System.Nullable(Of Integer)
           Get
               Return Me._col_UserID
           End Get
           Set(ByVal value As System.Nullable(Of Integer))
               ' Replaced by OnValidate on each insert or update, like the first level's stamp.
               If Me._col_UserID.Equals(value) = False Then
                   Me.SendPropertyChanging()
                   Me._col_UserID = value
                   Me.SendPropertyChanged("col_UserID")
               End If
           End Set
       End Property

       Private _col_IsSubLevelsLocked As System.Nullable(Of Integer)
       <Column(Storage:="_col_IsSubLevelsLocked", DbType:="Int")>
       Public Property col_IsSubLevelsLocked() As System.Nullable(Of Integer)
           Get
               Return Me._col_IsSubLevelsLocked
           End Get
           Set(ByVal value As System.Nullable(Of Integer))
               If Me._col_IsSubLevelsLocked.Equals(value) = False Then
                   Me.SendPropertyChanging()
                   Me._col_IsSubLevelsLocked = value
                   Me.SendPropertyChanged("col_IsSubLevelsLocked")
               End If
           End Set
       End Property

       Private _tbl_RadExaminations As EntitySet(Of tbl_RadExamination)

       ''' <summary>
       ''' Examination rows whose col_RadAnatomyLevel2ID equals this col_ID.
       ''' </summary>
       <Association(Name:="tbl_RadAnatomyLevel2_tbl_RadExamination", Storage:="_tbl_RadExaminations", ThisKey:="col_ID", OtherKey:="col_RadAnatomyLevel2ID")>
       Public Property tbl_RadExaminations() As EntitySet(Of tbl_RadExamination)
           Get
               Return Me._tbl_RadExaminations
           End Get
           Set(ByVal value As EntitySet(Of tbl_RadExamination))
               ' Assign fills the existing set, so attach and detach run for each examination
               ' added or removed.
               Me._tbl_RadExaminations.Assign(value)
           End Set
       End Property

       Private _tbl_RadExaminationPriceJournals As EntitySet(Of tbl_RadExaminationPriceJournal)

       ''' <summary>
       ''' Price journal rows linked through their col_RadAnatomyLevel2ID.
       ''' </summary>
       <Association(Name:="tbl_RadAnatomyLevel2_tbl_RadExaminationPriceJournal", Storage:="_tbl_RadExaminationPriceJournals", ThisKey:="col_ID", OtherKey:="col_RadAnatomyLevel2ID")>
       Public Property tbl_RadExaminationPriceJournals() As EntitySet(Of tbl_RadExaminationPriceJournal)
           Get
               Return Me._tbl_RadExaminationPriceJournals
           End Get
           Set(ByVal value As EntitySet(Of tbl_RadExaminationPriceJournal))
               Me._tbl_RadExaminationPriceJournals.Assign(value)
           End Set
       End Property

       ''' <summary>
       ''' Locks col_RadAnatomyLevel1ID once loaded or assigned, as the modality reference does one
       ''' level up.
       ''' </summary>
       Private _tbl_RadAnatomyLevel1 As EntityRef(Of tbl_RadAnatomyLevel1)

       <Association(Name:="tbl_RadAnatomyLevel1_tbl_RadAnatomyLevel2", Storage:="_tbl_RadAnatomyLevel1", ThisKey:="col_RadAnatomyLevel1ID", OtherKey:="col_ID", IsForeignKey:=True)>
       Public Property tbl_RadAnatomyLevel1() As tbl_RadAnatomyLevel1
           Get
               Return Me._tbl_RadAnatomyLevel1.Entity
           End Get
           Set(ByVal value As tbl_RadAnatomyLevel1)
               Dim previousValue As tbl_RadAnatomyLevel1 = Me._tbl_RadAnatomyLevel1.Entity
               If (Object.Equals(previousValue, value) = False) OrElse (Me._tbl_RadAnatomyLevel1.HasLoadedOrAssignedValue = False) Then
                   Me.SendPropertyChanging()
                   ' Moving this row from first level A to B: Entity is cleared, then
                   ' A.tbl_RadAnatomyLevel2s.Remove runs A's detach callback, which assigns
                   ' Nothing here; that nested call sees Nothing, Nothing and an assigned
                   ' reference, so it returns. Entity then becomes B, and B's attach callback
                   ' assigns B again, which equals the current Entity and also returns.
                   If (Not (previousValue) Is Nothing) Then
                       Me._tbl_RadAnatomyLevel1.Entity = Nothing
                       previousValue.tbl_RadAnatomyLevel2s.Remove(Me)
                   End If
                   Me._tbl_RadAnatomyLevel1.Entity = value
                   If (Not (value) Is Nothing) Then
                       value.tbl_RadAnatomyLevel2s.Add(Me)
                       ' Written to the field directly, since the key property would throw now; B
                       ' with col_ID 12 gives 12, while an unsaved B gives 0.
                       Me._col_RadAnatomyLevel1ID = value.col_ID
                   Else
                       ' A cleared reference leaves the key at 0.
                       Me._col_RadAnatomyLevel1ID = CType(Nothing, Integer)
                   End If
                   ' Only the reference change is announced; the key change raises no changed
                   ' event.
                   Me.SendPropertyChanged("tbl_RadAnatomyLevel1")
               End If
           End Set
       End Property

#Region "Notify property changed"
       Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
       Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
       ''' <summary>
       ''' Shared empty-name args, so changing listeners learn only that something on this row is
       ''' about to change.
       ''' </summary>
       Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

       Protected Overridable Sub SendPropertyChanging()
           If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                       ) Then
               RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
           End If
       End Sub

       Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
           ' Changed events carry the property name, unlike the changing events.
           If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                       ) Then
               RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
           End If
       End Sub
#End Region

       Public Sub New()
           MyBase.New
           ' Callbacks bound here keep each examination and price journal row's back-reference in
           ' step with these sets.
           Me._tbl_RadExaminations = New EntitySet(Of tbl_RadExamination)(AddressOf Me.attach_tbl_RadExaminations, AddressOf Me.detach_tbl_RadExaminations)
           Me._tbl_RadExaminationPriceJournals = New EntitySet(Of tbl_RadExaminationPriceJournal)(AddressOf Me.attach_tbl_RadExaminationPriceJournals, AddressOf Me.detach_tbl_RadExaminationPriceJournals)
           Me._tbl_RadAnatomyLevel1 = New EntityRef(Of tbl_RadAnatomyLevel1)()
       End Sub

       ''' <summary>
       ''' Adding an examination points its tbl_RadAnatomyLevel2 at this row.
       ''' </summary>
       Private Sub attach_tbl_RadExaminations(ByVal entity As tbl_RadExamination)
           Me.SendPropertyChanging()
           entity.tbl_RadAnatomyLevel2 = Me
       End Sub

       ''' <summary>
       ''' Removing an examination clears its tbl_RadAnatomyLevel2.
       ''' </summary>
       Private Sub detach_tbl_RadExaminations(ByVal entity As tbl_RadExamination)
           Me.SendPropertyChanging()
           entity.tbl_RadAnatomyLevel2 = Nothing
       End Sub

       ''' <summary>
       ''' Adding a price journal row points its tbl_RadAnatomyLevel2 at this row.
       ''' </summary>
       Private Sub attach_tbl_RadExaminationPriceJournals(ByVal entity As tbl_RadExaminationPriceJournal)
           Me.SendPropertyChanging()
           entity.tbl_RadAnatomyLevel2 = Me
       End Sub

       ''' <summary>
       ''' Removing a price journal row clears its tbl_RadAnatomyLevel2.
       ''' </summary>
       Private Sub detach_tbl_RadExaminationPriceJournals(ByVal entity As tbl_RadExaminationPriceJournal)
           Me.SendPropertyChanging()
           entity.tbl_RadAnatomyLevel2 = Nothing
       End Sub

   End Class
