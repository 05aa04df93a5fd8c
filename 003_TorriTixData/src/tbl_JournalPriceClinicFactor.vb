' Maps rows of the dbo.tbl_JournalPriceClinicFactor table, each pairing a price journal with a
' clinic and a decimal price factor, for LINQ to SQL change tracking. Each column setter raises
' PropertyChanging before writing its field and PropertyChanged after, and only when the value
' differs, so the data context can capture the original state and mark the row dirty. The two
' integer foreign keys are kept in step with EntityRef associations. Assigning an association
' writes the key and updates the parent's child collection. Writing a key directly is refused once
' its association is loaded or assigned.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.tbl_JournalPriceClinicFactor")> _
Public Class tbl_JournalPriceClinicFactor
    Implements System.ComponentModel.INotifyPropertyChanging, INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared instance with an empty property name is reused for every changing notification,
    ''' so handlers cannot learn from it which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_PriceJournalID As Integer
    
    Private _col_ClinicID As Integer
    
    Private _col_PriceFactor As Decimal
    
    Private _col_UDate As System.Nullable(Of Date)
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _tbl_Clinic As EntityRef(Of tbl_Clinic)
    
    Private _tbl_PriceJournal As EntityRef(Of tbl_PriceJournal)
    
    Public Sub New()
        MyBase.New
        ' CType(Nothing) yields a default EntityRef with no entity loaded or assigned, so
        ' HasLoadedOrAssignedValue starts false and the key setters accept direct writes.
        Me._tbl_Clinic = CType(Nothing,EntityRef(Of tbl_Clinic))
        Me._tbl_PriceJournal = CType(Nothing,EntityRef(Of tbl_PriceJournal))
    End Sub
    
    ''' <summary>
    ''' The database generates this identity value, and AutoSync.OnInsert copies it back after an
    ''' insert, so a new unsaved row holds 0 here unless it is set.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Skipping equal values means assigning the current value raises no events and does
            ' not mark the entity modified.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceJournalID", DbType:="Int NOT NULL")>  _
    Public Property col_PriceJournalID() As Integer
        Get
            Return Me._col_PriceJournalID
        End Get
        Set
            If ((Me._col_PriceJournalID = value)  _
                        = false) Then
                ' Once the association holds an entity, changing the key alone would make key and
                ' entity disagree, so it throws; assign tbl_PriceJournal instead to move the row.
                If Me._tbl_PriceJournal.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_PriceJournalID = value
                Me.SendPropertyChanged("col_PriceJournalID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ClinicID", DbType:="Int NOT NULL")>  _
    Public Property col_ClinicID() As Integer
        Get
            Return Me._col_ClinicID
        End Get
        Set
            If ((Me._col_ClinicID = value)  _
                        = false) Then
                ' Same guard as the journal key: after tbl_Clinic is loaded or assigned, change
                ' the clinic through that property, not through this key.
                If Me._tbl_Clinic.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_ClinicID = value
                Me.SendPropertyChanged("col_ClinicID")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The column keeps four fractional digits, so a factor such as 1.25 fits, but finer precision
    ''' does not survive a round trip.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceFactor", DbType:="Decimal(18,4) NOT NULL")>  _
    Public Property col_PriceFactor() As Decimal
        Get
            Return Me._col_PriceFactor
        End Get
        Set
            If ((Me._col_PriceFactor = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_PriceFactor = value
                Me.SendPropertyChanged("col_PriceFactor")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UDate", DbType:="DateTime")>  _
    Public Property col_UDate() As System.Nullable(Of Date)
        Get
            Return Me._col_UDate
        End Get
        Set
            ' Nullable Equals treats two Nothing values as equal and Nothing against a date as
            ' different, whereas = on nullables would give Nothing instead of a Boolean.
            If (Me._col_UDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UDate = value
                Me.SendPropertyChanged("col_UDate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            ' Same nullable comparison as col_UDate: Nothing to Nothing raises no events, and
            ' Nothing to 5 does.
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Clinic_tbl_JournalPriceClinicFactor", Storage:="_tbl_Clinic", ThisKey:="col_ClinicID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_Clinic() As tbl_Clinic
        Get
            Return Me._tbl_Clinic.Entity
        End Get
        Set
            Dim previousValue As tbl_Clinic = Me._tbl_Clinic.Entity
            ' The second test lets the first assignment through even when it equals the current
            ' empty entity, so assigning Nothing to an unloaded reference still marks it as
            ' assigned.
            If ((Object.Equals(previousValue, value)  _
                        = false)  _
                        OrElse (Me._tbl_Clinic.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' The reference is cleared before removal, so if the old parent's collection calls
                ' back into this setter, that call sees an equal, assigned value and does nothing.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Clinic.Entity = Nothing
                    previousValue.tbl_JournalPriceClinicFactors.Remove(Me)
                End If
                Me._tbl_Clinic.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalPriceClinicFactors.Add(Me)
                    ' The field is written directly because the key setter would throw now that
                    ' the entity is assigned; a clinic with col_ID 7 sets col_ClinicID to 7.
                    Me._col_ClinicID = value.col_ID
                Else
                    ' CType(Nothing, Integer) is 0, so detaching leaves a key of 0 rather than a
                    ' null.
                    Me._col_ClinicID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_Clinic")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_JournalPriceClinicFactor", Storage:="_tbl_PriceJournal", ThisKey:="col_PriceJournalID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_PriceJournal() As tbl_PriceJournal
        Get
            Return Me._tbl_PriceJournal.Entity
        End Get
        Set
            Dim previousValue As tbl_PriceJournal = Me._tbl_PriceJournal.Entity
            If ((Object.Equals(previousValue, value)  _
                        = false)  _
                        OrElse (Me._tbl_PriceJournal.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' As with tbl_Clinic, the reference is cleared before the old journal's collection
                ' is updated, so any callback from it finds nothing to change.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_PriceJournal.Entity = Nothing
                    previousValue.tbl_JournalPriceClinicFactors.Remove(Me)
                End If
                Me._tbl_PriceJournal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalPriceClinicFactors.Add(Me)
                    ' The key field is written directly, bypassing the guarded setter; a journal
                    ' with col_ID 12 sets col_PriceJournalID to 12.
                    Me._col_PriceJournalID = value.col_ID
                Else
                    Me._col_PriceJournalID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_PriceJournal")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        ' The event's backing field is Nothing when no handler is attached, so the event is raised
        ' only when there are subscribers. The method is Overridable so a subclass can add work
        ' before each change.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Unlike the changing notification, each call builds new arguments carrying the property name,
    ''' so handlers can tell which property changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal [propertyName] As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs([propertyName]))
        End If
    End Sub
End Class
