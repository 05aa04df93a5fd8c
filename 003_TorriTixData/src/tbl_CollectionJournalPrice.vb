' Maps one row of dbo.tbl_CollectionJournalPrice to a LINQ to SQL entity that links a
' tbl_CollectionJournal to a tbl_PriceJournal and carries numeric values for that link. Each
' setter compares the new value with the stored one. Only when they differ does it raise
' PropertyChanging, write the field and then raise PropertyChanged, which is the order the change
' tracker needs to snapshot original values. Both foreign keys can be set as raw IDs or through
' the association properties, and the association properties keep the ID field and each parent's
' tbl_CollectionJournalPrices collection in step. On insert, OnSaving stamps the current user's ID
' before the row is written.
Option Infer On

Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports Torritix.Security

''' <summary>
''' Every column here is mapped with UpdateCheck.Never, so updates match the row by primary key only
''' and a concurrent edit of the same row is overwritten rather than reported as a conflict.
''' </summary>
<Table(Name:="dbo.tbl_CollectionJournalPrice")> _
Public Class tbl_CollectionJournalPrice
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared args instance with an empty property name is reused for every PropertyChanging
    ''' notification, so raising it allocates nothing, but listeners cannot tell which property is
    ''' about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
				
		Private _col_ID As Integer
		
		Private _col_CollectionJournalID As Integer
		
		Private _col_PriceJournalID As Integer
		
		Private _col_UserID As System.Nullable(Of Integer)
		
		Private _col_DiscountPercent As System.Nullable(Of Decimal)
		
		Private _col_Number As System.Nullable(Of Decimal)
		
		Private _col_MedicinePriceAdjustment As System.Nullable(Of Decimal)
		
		Private _col_EquipmentPriceAdjustment As System.Nullable(Of Decimal)
		
		Private _col_RDate As System.Nullable(Of System.DateTime)
		
		Private _tbl_CollectionJournal As EntityRef(Of tbl_CollectionJournal)
		
		Private _tbl_PriceJournal As EntityRef(Of tbl_PriceJournal)
	
    Public Sub New()
				MyBase.New
        ' Both references start empty with HasLoadedOrAssignedValue false, so the raw ID setters
        ' can change the keys freely until a parent is loaded or assigned.
        Me._tbl_CollectionJournal = CType(Nothing,EntityRef(Of tbl_CollectionJournal))
        Me._tbl_PriceJournal = CType(Nothing,EntityRef(Of tbl_PriceJournal))
			End Sub
    
    ''' <summary>
    ''' Returns the identity key, which is 0 on a new instance until an insert is submitted and
    ''' AutoSync copies the generated value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

	''' <summary>
	''' The base handler runs first. Only an Insert then sets col_UserID, so updates and deletes
	''' keep the user recorded when the row was created.
	''' </summary>
	Public Overrides Sub OnSaving(ByVal pChangeAction As ChangeAction)
		MyBase.OnSaving(pChangeAction)
		Select Case pChangeAction
			Case ChangeAction.Insert
				col_UserID = User.UserId
		End Select

	End Sub
    
    ''' <summary>
    ''' The database generates this key, and AutoSync.OnInsert reads it back into _col_ID after the
    ''' insert, so it is only meaningful after a successful submit.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true, UpdateCheck:=UpdateCheck.Never)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Assigning the value already held is a no-op: no events fire and the tracker records
            ' no change.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CollectionJournalID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>  _
    Public Property col_CollectionJournalID() As Integer
        Get
            Return Me._col_CollectionJournalID
        End Get
        Set
            If ((Me._col_CollectionJournalID = value)  _
                        = false) Then
                ' Once the parent reference is loaded or assigned, a raw ID change would point
                ' this row at a different parent than tbl_CollectionJournal, so it throws; change
                ' the parent through tbl_CollectionJournal instead.
                If Me._tbl_CollectionJournal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_CollectionJournalID = value
                Me.SendPropertyChanged("col_CollectionJournalID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceJournalID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>  _
    Public Property col_PriceJournalID() As Integer
        Get
            Return Me._col_PriceJournalID
        End Get
        Set
            If ((Me._col_PriceJournalID = value)  _
                        = false) Then
                ' This is the same guard as for the collection journal ID: a loaded or assigned
                ' tbl_PriceJournal blocks a raw ID change.
                If Me._tbl_PriceJournal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_PriceJournalID = value
                Me.SendPropertyChanged("col_PriceJournalID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int", UpdateCheck:=UpdateCheck.Never)>  _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            ' Nullable Equals treats two Nothing values as equal and treats Nothing versus a value
            ' as different, so clearing a set user ID does raise both events.
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Precision 18 with scale 10 leaves 8 digits before the point, so this column and both price
    ''' adjustment columns hold at most 99999999.9999999999 in magnitude.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DiscountPercent", DbType:="Decimal(18,10)", UpdateCheck:=UpdateCheck.Never)>  _
    Public Property col_DiscountPercent() As System.Nullable(Of Decimal)
        Get
            Return Me._col_DiscountPercent
        End Get
        Set
            If (Me._col_DiscountPercent.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_DiscountPercent = value
                Me.SendPropertyChanged("col_DiscountPercent")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' This column holds 8 digits with 2 after the point, so the largest magnitude is 999999.99; a
    ''' value such as 1234567.5 does not fit and fails when changes are submitted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Number", DbType:="Decimal(8,2)", UpdateCheck:=UpdateCheck.Never)>  _
    Public Property col_Number() As System.Nullable(Of Decimal)
        Get
            Return Me._col_Number
        End Get
        Set
            If (Me._col_Number.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_Number = value
                Me.SendPropertyChanged("col_Number")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicinePriceAdjustment", DbType:="Decimal(18,10)", UpdateCheck:=UpdateCheck.Never)>  _
    Public Property col_MedicinePriceAdjustment() As System.Nullable(Of Decimal)
        Get
            Return Me._col_MedicinePriceAdjustment
        End Get
        Set
            If (Me._col_MedicinePriceAdjustment.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_MedicinePriceAdjustment = value
                Me.SendPropertyChanged("col_MedicinePriceAdjustment")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_EquipmentPriceAdjustment", DbType:="Decimal(18,10)", UpdateCheck:=UpdateCheck.Never)>  _
    Public Property col_EquipmentPriceAdjustment() As System.Nullable(Of Decimal)
        Get
            Return Me._col_EquipmentPriceAdjustment
        End Get
        Set
            If (Me._col_EquipmentPriceAdjustment.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_EquipmentPriceAdjustment = value
                Me.SendPropertyChanged("col_EquipmentPriceAdjustment")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)>  _
    Public Property col_RDate() As System.Nullable(Of Date)
        Get
            Return Me._col_RDate
        End Get
        Set
            If (Me._col_RDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' This side holds the key: col_CollectionJournalID is matched against the parent's col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_CollectionJournal_tbl_CollectionJournalPrice", Storage:="_tbl_CollectionJournal", ThisKey:="col_CollectionJournalID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_CollectionJournal() As tbl_CollectionJournal
        Get
            Return Me._tbl_CollectionJournal.Entity
        End Get
        Set
            Dim previousValue As tbl_CollectionJournal = Me._tbl_CollectionJournal.Entity
            ' The OrElse also lets through Nothing on a never-loaded reference. That marks the
            ' reference as assigned and resets the ID, so a row holding ID 42 ends up with 0.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_CollectionJournal.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' The reference is cleared before the old parent's collection removes this row, so
                ' any call back into this setter with Nothing matches the cleared, assigned state
                ' and does nothing.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_CollectionJournal.Entity = Nothing
                    previousValue.tbl_CollectionJournalPrices.Remove(Me)
                End If
                ' The new parent is stored before its collection adds this row, so a call back
                ' into this setter with the same parent finds it already set and returns.
                Me._tbl_CollectionJournal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_CollectionJournalPrices.Add(Me)
                    ' The field is written directly, because going through col_CollectionJournalID
                    ' would throw now that the reference is assigned; a parent with col_ID 42
                    ' gives a key of 42.
                    Me._col_CollectionJournalID = value.col_ID
                Else
                    ' The column is a non-nullable Integer, so having no parent is held as 0
                    ' rather than Nothing.
                    Me._col_CollectionJournalID = 0
                End If
                Me.SendPropertyChanged("tbl_CollectionJournal")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_CollectionJournalPrice", Storage:="_tbl_PriceJournal", ThisKey:="col_PriceJournalID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_PriceJournal() As tbl_PriceJournal
        Get
            Return Me._tbl_PriceJournal.Entity
        End Get
        Set
            Dim previousValue As tbl_PriceJournal = Me._tbl_PriceJournal.Entity
            ' This mirrors tbl_CollectionJournal: it detaches from the old price journal, attaches
            ' to the new one and copies its col_ID into _col_PriceJournalID, or 0 when the value
            ' is Nothing.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_PriceJournal.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_PriceJournal.Entity = Nothing
                    previousValue.tbl_CollectionJournalPrices.Remove(Me)
                End If
                Me._tbl_PriceJournal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_CollectionJournalPrices.Add(Me)
                    Me._col_PriceJournalID = value.col_ID
                Else
                    Me._col_PriceJournalID = 0
                End If
                Me.SendPropertyChanged("tbl_PriceJournal")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' PropertyChangingEvent is the event's hidden backing delegate, so the raise is skipped when
    ''' nothing, including a change tracker, is listening.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Unlike the changing notification, each call allocates new args carrying the property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
