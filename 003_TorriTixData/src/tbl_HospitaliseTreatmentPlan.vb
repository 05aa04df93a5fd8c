' Maps one row of dbo.tbl_HospitaliseTreatmentPlan to a LINQ to SQL entity. It holds a backing
' field per column, typed links to a hospitalisation, two users, a price journal and child
' worklist rows, and two computed price totals. A column setter acts only when the new value
' differs from the stored one: it raises PropertyChanging before the write and PropertyChanged
' after it, so the DataContext's change tracker can snapshot the row and then record the edit. The
' foreign-key ID setters throw once their matching EntityRef is loaded or assigned, so a loaded
' row is repointed through the reference property instead. Reference setters keep the raw ID field
' and the collections on both sides in step, and the worklist EntitySet does the same for children
' through the attach and detach callbacks wired in the constructor.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel
Imports Torritix.Common
Imports Torritix.Common.DevTypes
<Table(Name:="dbo.tbl_HospitaliseTreatmentPlan")> _
Public Class tbl_HospitaliseTreatmentPlan
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Returns the identity key. On a new, unsubmitted entity this is 0 until AutoSync.OnInsert
    ''' copies the database-generated value back after insert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' A single instance is shared by every entity and every PropertyChanging event, because the
    ''' event never reports which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_HospitaliseID As Integer

    Private _col_RDate As Date

    Private _col_ResponsibleUserID As Integer

    Private _col_Comment As String

    Private _col_StartDate As Date

    ''' <summary>
    ''' When this is Nothing, both price properties return 0 whatever the price journal holds.
    ''' </summary>
    Private _col_TreatmentIntervalEnumID As System.Nullable(Of Integer)

    Private _col_WrittenByUserID As Integer

    ''' <summary>
    ''' Nothing means the plan has no price journal. The tbl_PriceJournal setter writes Nothing here
    ''' when the reference is cleared, instead of 0.
    ''' </summary>
    Private _col_PriceJournalID As System.Nullable(Of Integer)

    Private _col_ResponsibleUserInstructions As String

    Private _col_IsCopiedToJournal As Boolean

    ''' <summary>
    ''' Unlike the other user IDs, this column has no association in this class, so its setter has
    ''' no reference guard.
    ''' </summary>
    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_LagMinutes As Integer

    Private _col_ChargeAmount As Decimal

    Private _col_IsDailyFee As Boolean

    Private _col_DurationDays As System.Nullable(Of Integer)

    Private _col_StopDate As System.Nullable(Of Date)

    Private _col_Qty As System.Nullable(Of Decimal)

    ''' <summary>
    ''' Deferred collection of worklist rows whose col_HospitaliseTreatmentPlanID equals this plan's
    ''' col_ID.
    ''' </summary>
    Private _tbl_HospitaliseTreatmentWorklists As EntitySet(Of tbl_HospitaliseTreatmentWorklist)

    Private _tbl_Hospitalise As EntityRef(Of tbl_Hospitalise)

    ''' <summary>
    ''' Reference keyed on col_WrittenByUserID.
    ''' </summary>
    Private _tbl_User As EntityRef(Of tbl_User)

    ''' <summary>
    ''' Second reference to tbl_User, keyed on col_ResponsibleUserID. It uses a separate collection
    ''' on the user side.
    ''' </summary>
    Private _tbl_User1 As EntityRef(Of tbl_User)

    Private _tbl_PriceJournal As EntityRef(Of tbl_PriceJournal)

    ''' <summary>
    ''' Total for the treatment interval including VAT. The journal's GetTotalAmount(True) is
    ''' multiplied by the number the data context returns for the interval. For example, 12.50
    ''' multiplied by 3 gives 37.50.
    ''' </summary>
    Public ReadOnly Property col_PriceAmountIncVAT As Decimal
        Get
            ' Reading tbl_PriceJournal goes through the EntityRef, which can trigger a deferred
            ' load of the journal row.
            If Me.tbl_PriceJournal IsNot Nothing AndAlso Me.col_TreatmentIntervalEnumID.HasValue Then
                Return Me.tbl_PriceJournal.GetTotalAmount(True) * TorriTixDataContext.ConvertMedicineIntervalEnumToIntervalNumber(CType(Me.col_TreatmentIntervalEnumID.Value, Torritix.Common.DevTypes.MedicineInterval))
            End If
            ' A plan with no journal or no interval reports zero instead of throwing on the
            ' missing value.
            Return 0D
        End Get
    End Property

    ''' <summary>
    ''' Same calculation as col_PriceAmountIncVAT, but it passes False to GetTotalAmount to get the
    ''' amount excluding VAT.
    ''' </summary>
    Public ReadOnly Property col_PriceAmountExcVAT As Decimal
        Get
            If Me.tbl_PriceJournal IsNot Nothing AndAlso Me.col_TreatmentIntervalEnumID.HasValue Then
                Return Me.tbl_PriceJournal.GetTotalAmount(False) * TorriTixDataContext.ConvertMedicineIntervalEnumToIntervalNumber(CType(Me.col_TreatmentIntervalEnumID.Value, Torritix.Common.DevTypes.MedicineInterval))
            End If
            Return 0D
        End Get
    End Property

    Public Sub New()
        MyBase.New
        ' Wiring the callbacks means that adding a worklist to this set also sets that worklist's
        ' back-reference to this plan, and removing one clears it.
        _tbl_HospitaliseTreatmentWorklists = New EntitySet(Of tbl_HospitaliseTreatmentWorklist)(AddressOf Me.attach_tbl_HospitaliseTreatmentWorklists, AddressOf Me.detach_tbl_HospitaliseTreatmentWorklists)
        ' Resets each EntityRef to its default, unassigned state. The guarded ID setters therefore
        ' accept values until a reference is loaded or assigned.
        _tbl_Hospitalise = Nothing
        _tbl_User = Nothing
        _tbl_User1 = Nothing
        _tbl_PriceJournal = Nothing
    End Sub

    ''' <summary>
    ''' Identity primary key generated by the database. It has no reference guard because no
    ''' association in this class uses it as a foreign key.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)> _
    Public Property col_ID As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' An equal value raises no events, so reassigning the same ID does not mark the row as
            ' modified.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_HospitaliseID", DbType:="Int NOT NULL")> _
    Public Property col_HospitaliseID As Integer
        Get
            Return Me._col_HospitaliseID
        End Get
        Set
            If ((Me._col_HospitaliseID = value)  _
                        = false) Then
                ' Once the hospitalisation reference is loaded or assigned, changing the raw ID
                ' would contradict it, so the setter throws. Assign tbl_Hospitalise instead, which
                ' updates this ID itself.
                If Me._tbl_Hospitalise.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_HospitaliseID = value
                Me.SendPropertyChanged("col_HospitaliseID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
    Public Property col_RDate As DateTime
        Get
            Return Me._col_RDate
        End Get
        Set
            If (Not (Me._col_RDate = value)) Then
                Me.SendPropertyChanging
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ResponsibleUserID", DbType:="Int NOT NULL")> _
    Public Property col_ResponsibleUserID As Integer
        Get
            Return Me._col_ResponsibleUserID
        End Get
        Set
            If ((Me._col_ResponsibleUserID = value)  _
                        = false) Then
                ' Guarded by _tbl_User1, the reference keyed on this column, not by _tbl_User.
                If Me._tbl_User1.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_ResponsibleUserID = value
                Me.SendPropertyChanged("col_ResponsibleUserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")> _
    Public Property col_Comment As String
        Get
            Return Me._col_Comment
        End Get
        Set
            ' The shared String.Equals handles Nothing on either side. Nothing and an empty string
            ' compare unequal, so switching between them counts as a change.
            If (String.Equals(Me._col_Comment, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    <Column(Storage:="_col_StartDate", DbType:="DateTime NOT NULL")> _
    Public Property col_StartDate As DateTime
        Get
            Return Me._col_StartDate
        End Get
        Set
            If (Not (Me._col_StartDate = value)) Then
                Me.SendPropertyChanging
                Me._col_StartDate = value
                Me.SendPropertyChanged("col_StartDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_TreatmentIntervalEnumID", DbType:="Int")> _
    Public Property col_TreatmentIntervalEnumID As System.Nullable(Of Integer)
        Get
            Return Me._col_TreatmentIntervalEnumID
        End Get
        Set
            ' Nullable equality treats two Nothing values as equal, and Nothing against any value
            ' as unequal.
            If (_col_TreatmentIntervalEnumID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_TreatmentIntervalEnumID = value
                Me.SendPropertyChanged("col_TreatmentIntervalEnumID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_WrittenByUserID", DbType:="Int NOT NULL")> _
    Public Property col_WrittenByUserID As Integer
        Get
            Return Me._col_WrittenByUserID
        End Get
        Set
            If ((Me._col_WrittenByUserID = value)  _
                        = false) Then
                ' Guarded by _tbl_User, the reference keyed on col_WrittenByUserID.
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_WrittenByUserID = value
                Me.SendPropertyChanged("col_WrittenByUserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PriceJournalID", DbType:="Int")> _
    Public Property col_PriceJournalID As System.Nullable(Of Integer)
        Get
            Return Me._col_PriceJournalID
        End Get
        Set
            If (_col_PriceJournalID.Equals(value) = false) Then
                ' Blocks changing the raw journal ID once tbl_PriceJournal is loaded or assigned.
                If Me._tbl_PriceJournal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_PriceJournalID = value
                Me.SendPropertyChanged("col_PriceJournalID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ResponsibleUserInstructions", DbType:="NVarChar(MAX)")> _
    Public Property col_ResponsibleUserInstructions As String
        Get
            Return Me._col_ResponsibleUserInstructions
        End Get
        Set
            If (String.Equals(Me._col_ResponsibleUserInstructions, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ResponsibleUserInstructions = value
                Me.SendPropertyChanged("col_ResponsibleUserInstructions")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsCopiedToJournal", DbType:="Bit NOT NULL")> _
    Public Property col_IsCopiedToJournal As Boolean
        Get
            Return Me._col_IsCopiedToJournal
        End Get
        Set
            If ((Me._col_IsCopiedToJournal = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_IsCopiedToJournal = value
                Me.SendPropertyChanged("col_IsCopiedToJournal")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            If (_col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LagMinutes", DbType:="Int NOT NULL")> _
    Public Property col_LagMinutes As Integer
        Get
            Return Me._col_LagMinutes
        End Get
        Set
            If ((Me._col_LagMinutes = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_LagMinutes = value
                Me.SendPropertyChanged("col_LagMinutes")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ChargeAmount", DbType:="Decimal(19,4) NOT NULL")> _
    Public Property col_ChargeAmount As Decimal
        Get
            Return Me._col_ChargeAmount
        End Get
        Set
            ' Decimal equality is numeric, so changing 1.50 to 1.5 raises no events even though
            ' the scale differs.
            If (Not (Me._col_ChargeAmount = value)) Then
                Me.SendPropertyChanging
                Me._col_ChargeAmount = value
                Me.SendPropertyChanged("col_ChargeAmount")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsDailyFee", DbType:="Bit NOT NULL")> _
    Public Property col_IsDailyFee As Boolean
        Get
            Return Me._col_IsDailyFee
        End Get
        Set
            If ((Me._col_IsDailyFee = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_IsDailyFee = value
                Me.SendPropertyChanged("col_IsDailyFee")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DurationDays", DbType:="Int")> _
    Public Property col_DurationDays As System.Nullable(Of Integer)
        Get
            Return Me._col_DurationDays
        End Get
        Set
            If (_col_DurationDays.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_DurationDays = value
                Me.SendPropertyChanged("col_DurationDays")
            End If
        End Set
    End Property

    <Column(Storage:="_col_StopDate", DbType:="DateTime")> _
    Public Property col_StopDate As System.Nullable(Of Date)
        Get
            Return Me._col_StopDate
        End Get
        Set
            If (_col_StopDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_StopDate = value
                Me.SendPropertyChanged("col_StopDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(5,3) holds at most two digits before the point and three after, so the largest
    ''' magnitude is 99.999.
    ''' </summary>
    <Column(Storage:="_col_Qty", DbType:="Decimal(5,3)")> _
    Public Property col_Qty As System.Nullable(Of Decimal)
        Get
            Return Me._col_Qty
        End Get
        Set
            If (_col_Qty.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_Qty = value
                Me.SendPropertyChanged("col_Qty")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Children are matched by their col_HospitaliseTreatmentPlanID against this col_ID.
    ''' </summary>
    <Association(Name:="tbl_HospitaliseTreatmentPlan_tbl_HospitaliseTreatmentWorklist", Storage:="_tbl_HospitaliseTreatmentWorklists", ThisKey:="col_ID", OtherKey:="col_HospitaliseTreatmentPlanID")> _
    Public Property tbl_HospitaliseTreatmentWorklists As EntitySet(Of tbl_HospitaliseTreatmentWorklist)
        Get
            Return Me._tbl_HospitaliseTreatmentWorklists
        End Get
        Set
            ' Assign replaces the contents of the existing set rather than the field, so the set
            ' and its callbacks stay the ones created in the constructor.
            Me._tbl_HospitaliseTreatmentWorklists.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Hospitalise_tbl_HospitaliseTreatmentPlan", Storage:="_tbl_Hospitalise", ThisKey:="col_HospitaliseID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_Hospitalise As tbl_Hospitalise
        Get
            Return Me._tbl_Hospitalise.Entity
        End Get
        Set
            Dim previousValue As tbl_Hospitalise = Me._tbl_Hospitalise.Entity
            ' Proceeds when the value differs, or when the reference was never loaded or assigned,
            ' so even a first assignment of Nothing is recorded.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_Hospitalise.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    ' The reference is cleared before the entity is removed from the old
                    ' collection. If that removal leads back into this setter with Nothing, the
                    ' equality check then finds nothing to change and the loop ends.
                    Me._tbl_Hospitalise.Entity = Nothing
                    previousValue.tbl_HospitaliseTreatmentPlans.Remove(Me)
                End If
                Me._tbl_Hospitalise.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_HospitaliseTreatmentPlans.Add(Me)
                    ' Writes the field directly, because the col_HospitaliseID setter would now
                    ' throw with the reference assigned. Moving a plan from a hospitalisation with
                    ' ID 5 to one with ID 9 removes the plan from the first collection, adds it to
                    ' the second, and stores 9 here.
                    Me._col_HospitaliseID = value.col_ID
                Else
                    ' The column is non-nullable, so a cleared reference leaves 0 as the key.
                    Me._col_HospitaliseID = CType(0,Integer)
                End If
                Me.SendPropertyChanged("tbl_Hospitalise")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reference for col_WrittenByUserID. It is kept in step with the user's
    ''' tbl_HospitaliseTreatmentPlans collection.
    ''' </summary>
    <Association(Name:="tbl_User_tbl_HospitaliseTreatmentPlan", Storage:="_tbl_User", ThisKey:="col_WrittenByUserID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_User As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_User.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_HospitaliseTreatmentPlans.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_HospitaliseTreatmentPlans.Add(Me)
                    Me._col_WrittenByUserID = value.col_ID
                Else
                    Me._col_WrittenByUserID = CType(0,Integer)
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reference for col_ResponsibleUserID. It uses the user's tbl_HospitaliseTreatmentPlans1
    ''' collection, so a user's written-by and responsible plans stay in separate collections.
    ''' </summary>
    <Association(Name:="tbl_User_tbl_HospitaliseTreatmentPlan1", Storage:="_tbl_User1", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_User1 As tbl_User
        Get
            Return Me._tbl_User1.Entity
        End Get
        Set
            Dim previousValue As tbl_User = Me._tbl_User1.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_User1.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_User1.Entity = Nothing
                    previousValue.tbl_HospitaliseTreatmentPlans1.Remove(Me)
                End If
                Me._tbl_User1.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_HospitaliseTreatmentPlans1.Add(Me)
                    ' Writes the field directly to bypass the guard in col_ResponsibleUserID.
                    Me._col_ResponsibleUserID = value.col_ID
                Else
                    Me._col_ResponsibleUserID = CType(0,Integer)
                End If
                Me.SendPropertyChanged("tbl_User1")
            End If
        End Set
    End Property

    <Association(Name:="tbl_PriceJournal_tbl_HospitaliseTreatmentPlan", Storage:="_tbl_PriceJournal", ThisKey:="col_PriceJournalID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_PriceJournal As tbl_PriceJournal
        Get
            Return Me._tbl_PriceJournal.Entity
        End Get
        Set
            Dim previousValue As tbl_PriceJournal = Me._tbl_PriceJournal.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_PriceJournal.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_PriceJournal.Entity = Nothing
                    previousValue.tbl_HospitaliseTreatmentPlans.Remove(Me)
                End If
                Me._tbl_PriceJournal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_HospitaliseTreatmentPlans.Add(Me)
                    Me._col_PriceJournalID = value.col_ID
                Else
                    ' This key is nullable, so clearing the journal stores Nothing rather than 0.
                    Me._col_PriceJournalID = CType(Nothing,System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_PriceJournal")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' Raises the event only when a handler is attached, such as the DataContext's change
        ' tracker, and always passes the shared empty-name args.
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        ' Unlike the changing event, each notification gets new args carrying the property name,
        ' so bound listeners can tell which property changed.
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Called by the EntitySet when a worklist is added. It raises PropertyChanging on this plan,
    ''' then sets the child's reference, whose own setter updates the child's foreign key.
    ''' </summary>
    Private Sub attach_tbl_HospitaliseTreatmentWorklists(ByVal entity As tbl_HospitaliseTreatmentWorklist)
        Me.SendPropertyChanging
        entity.tbl_HospitaliseTreatmentPlan = Me
    End Sub

    ''' <summary>
    ''' Called by the EntitySet when a worklist is removed. It clears the child's reference to this
    ''' plan, which goes through the child's own setter.
    ''' </summary>
    Private Sub detach_tbl_HospitaliseTreatmentWorklists(ByVal entity As tbl_HospitaliseTreatmentWorklist)
        Me.SendPropertyChanging
        entity.tbl_HospitaliseTreatmentPlan = Nothing
    End Sub

End Class
