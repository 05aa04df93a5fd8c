' Maps one row of dbo.tbl_PriceFactor for LINQ to SQL. Scalar properties hold the columns, and
' three EntityRef-backed properties hold the clinic, region and price journal that the row points
' to. Each setter compares the new value with the stored one, and only on a change raises
' PropertyChanging, writes the field and then raises PropertyChanged, so a change tracker can
' snapshot the entity before the write. Each foreign key column shares its field with its
' association. Assigning the association writes the key field directly and moves this row between
' the parents' tbl_PriceFactors collections. Writing the key directly is refused once the
' association holds an entity.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_PriceFactor")> _
Public Class tbl_PriceFactor
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared instance is reused for every PropertyChanging raise. It carries no property name,
    ''' so listeners learn only that something on this row is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_ClinicID As System.Nullable(Of Integer)
    
    Private _col_RegionID As System.Nullable(Of Integer)
    
    Private _col_PriceID As Integer
    
    Private _col_Fee As Decimal
    
    Private _col_Medicine As Decimal
    
    Private _col_Material As Decimal
    
    Private _col_UserID As Integer
    
    Private _col_RDate As Date
    
    Private _col_IsDeleted As Boolean
    
    ''' <summary>
    ''' The three EntityRef fields are the stored side of the associations below, and their keys are
    ''' _col_ClinicID, _col_RegionID and _col_PriceID.
    ''' </summary>
    Private _tbl_Clinic As EntityRef(Of tbl_Clinic)
    
    Private _tbl_Region As EntityRef(Of tbl_Region)
    
    Private _tbl_PriceJournal As EntityRef(Of tbl_PriceJournal)
    
	''' <summary>
	''' Returns the database identity. Before the row is inserted, this is whatever col_ID holds,
	''' which is 0 unless it was set.
	''' </summary>
	Public Overrides Function GetID() As Int32
		Return col_ID
    End Function
	
    ''' <summary>
    ''' Creates empty reference holders so that the association getters return Nothing, rather than
    ''' failing, until an entity is loaded or assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me._tbl_Clinic = New EntityRef(Of tbl_Clinic)()
        Me._tbl_Region = New EntityRef(Of tbl_Region)()
        Me._tbl_PriceJournal = New EntityRef(Of tbl_PriceJournal)()
    End Sub
    
    ''' <summary>
    ''' The identity is generated by the database on insert, and AutoSync.OnInsert copies it back
    ''' into _col_ID after the insert is submitted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Equal values skip both events, so assigning the same ID twice neither marks the row
            ' as changed nor notifies listeners.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ClinicID", DbType:="Int")>  _
    Public Property col_ClinicID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ClinicID
        End Get
        Set
            ' Nullable Equals treats Nothing as equal to Nothing and unequal to any number, so
            ' changing from Nothing to 5 counts as a change.
            If (Me._col_ClinicID.Equals(value) = false) Then
                ' Once tbl_Clinic has been loaded or assigned, the key must be changed through
                ' that association. Otherwise the ID and the referenced entity would disagree, so
                ' the exception is thrown before any event fires.
                If Me._tbl_Clinic.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_ClinicID = value
                Me.SendPropertyChanged("col_ClinicID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RegionID", DbType:="Int")>  _
    Public Property col_RegionID() As System.Nullable(Of Integer)
        Get
            Return Me._col_RegionID
        End Get
        Set
            If (Me._col_RegionID.Equals(value) = false) Then
                ' Same guard as for the clinic key. After tbl_Region is loaded or assigned, only
                ' the association may move this row to another region.
                If Me._tbl_Region.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_RegionID = value
                Me.SendPropertyChanged("col_RegionID")
            End If
        End Set
    End Property
    
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceID", DbType:="Int NOT NULL")>  _
    Public Property col_PriceID() As Integer
        Get
            Return Me._col_PriceID
        End Get
        Set
            If ((Me._col_PriceID = value)  _
                        = false) Then
                ' The price key is a non-nullable column, but it follows the same rule: after
                ' tbl_PriceJournal is loaded or assigned, a direct write throws.
                If Me._tbl_PriceJournal.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_PriceID = value
                Me.SendPropertyChanged("col_PriceID")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Decimal(5,2) keeps at most three integer digits and two decimals in the database. For
    ''' example, 123.45 fits and 1234.5 does not.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Fee", DbType:="Decimal(5,2) NOT NULL")>  _
    Public Property col_Fee() As Decimal
        Get
            Return Me._col_Fee
        End Get
        Set
            If ((Me._col_Fee = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_Fee = value
                Me.SendPropertyChanged("col_Fee")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Medicine", DbType:="Decimal(5,2) NOT NULL")>  _
    Public Property col_Medicine() As Decimal
        Get
            Return Me._col_Medicine
        End Get
        Set
            If ((Me._col_Medicine = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_Medicine = value
                Me.SendPropertyChanged("col_Medicine")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Material", DbType:="Decimal(5,2) NOT NULL")>  _
    Public Property col_Material() As Decimal
        Get
            Return Me._col_Material
        End Get
        Set
            If ((Me._col_Material = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_Material = value
                Me.SendPropertyChanged("col_Material")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")>  _
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set
            If ((Me._col_UserID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Stored as DateTime NOT NULL, so the row always carries a date, and an unset field holds
    ''' Date's default value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime NOT NULL")>  _
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set
            If ((Me._col_RDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Rows are flagged through this column instead of being removed, and the flag is independent
    ''' of the associations.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsDeleted", DbType:="Bit NOT NULL")>  _
    Public Property col_IsDeleted() As Boolean
        Get
            Return Me._col_IsDeleted
        End Get
        Set
            If ((Me._col_IsDeleted = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_IsDeleted = value
                Me.SendPropertyChanged("col_IsDeleted")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Clinic_tbl_PriceFactor", Storage:="_tbl_Clinic", ThisKey:="col_ClinicID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_Clinic() As tbl_Clinic
        Get
            Return Me._tbl_Clinic.Entity
        End Get
        Set
            Dim previousValue As tbl_Clinic = Me._tbl_Clinic.Entity
            ' The setter proceeds when the entity differs, or when nothing has been loaded or
            ' assigned yet. The second case lets a first assignment of Nothing still mark the
            ' reference as assigned.
            If ((Object.Equals(previousValue, value)  _
                        = false)  _
                        OrElse (Me._tbl_Clinic.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' The reference is cleared before Remove is called. Any re-entrant set of this
                ' property with Nothing then finds the old and new values equal and already
                ' assigned, and returns without repeating the work.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Clinic.Entity = Nothing
                    previousValue.tbl_PriceFactors.Remove(Me)
                End If
                Me._tbl_Clinic.Entity = value
                If (Not (value) Is Nothing) Then
                    ' After joining the new clinic's collection, the key field is written
                    ' directly. The col_ClinicID setter would throw here because the reference now
                    ' holds an entity, and no separate col_ClinicID event is raised.
                    value.tbl_PriceFactors.Add(Me)
                    Me._col_ClinicID = value.col_ID
                Else
                    ' Clearing the clinic leaves a NULL foreign key, which the nullable column
                    ' allows.
                    Me._col_ClinicID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Clinic")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Region_tbl_PriceFactor", Storage:="_tbl_Region", ThisKey:="col_RegionID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_Region() As tbl_Region
        Get
            Return Me._tbl_Region.Entity
        End Get
        Set
            Dim previousValue As tbl_Region = Me._tbl_Region.Entity
            ' Same ordering as tbl_Clinic: compare, raise changing, detach from the old region,
            ' attach to the new one, then sync _col_RegionID.
            If ((Object.Equals(previousValue, value)  _
                        = false)  _
                        OrElse (Me._tbl_Region.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Region.Entity = Nothing
                    previousValue.tbl_PriceFactors.Remove(Me)
                End If
                Me._tbl_Region.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_PriceFactors.Add(Me)
                    Me._col_RegionID = value.col_ID
                Else
                    Me._col_RegionID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Region")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_PriceFactor", Storage:="_tbl_PriceJournal", ThisKey:="col_PriceID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_PriceJournal() As tbl_PriceJournal
        Get
            Return Me._tbl_PriceJournal.Entity
        End Get
        Set
            Dim previousValue As tbl_PriceJournal = Me._tbl_PriceJournal.Entity
            ' The price journal association follows the same steps. Its key field is a plain
            ' Integer, so it cannot hold NULL the way the clinic and region keys can.
            If ((Object.Equals(previousValue, value)  _
                        = false)  _
                        OrElse (Me._tbl_PriceJournal.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_PriceJournal.Entity = Nothing
                    previousValue.tbl_PriceFactors.Remove(Me)
                End If
                Me._tbl_PriceJournal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_PriceFactors.Add(Me)
                    ' The journal's col_ID becomes this row's price key without passing through
                    ' the guarded col_PriceID setter.
                    Me._col_PriceID = value.col_ID
                Else
                    Me._col_PriceID = Nothing
                End If
                Me.SendPropertyChanged("tbl_PriceJournal")
            End If
        End Set
    End Property
	
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the event's implicit backing field. It is Nothing when no
        ' handler is attached, so the check avoids building arguments nobody receives.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
	
    ''' <summary>
    ''' A new PropertyChangedEventArgs is created on each raise because, unlike the changing event,
    ''' this one names the property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
	
End Class
