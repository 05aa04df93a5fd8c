' Maps one row of dbo.tbl_Consern to a LINQ to SQL entity that owns a set of tbl_Clinic rows and
' may refer to one tbl_ZipCode. Setters follow the compare, PropertyChanging, write,
' PropertyChanged sequence, so an unchanged assignment leaves the tracker untouched. The
' tbl_Clinics set and the tbl_ZipCode reference keep both sides of their links in step. The set's
' attach and detach callbacks write each clinic's back reference, and the zip code setter updates
' the ID field and the zip code's tbl_Conserns collection. No column sets UpdateCheck, so all of
' them keep the default and take part in the concurrency check when a row is updated.
Option Infer On

Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.tbl_Consern")> _
Public Class tbl_Consern
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
				
		Private _col_ID As Integer
		
		Private _col_UserID As System.Nullable(Of Integer)
		
		Private _col_ZipCodeID As System.Nullable(Of Integer)
		
		Private _col_Address As String
		
		Private _col_Consern As String
		
		Private _col_IsUsingIndependentJournalNumber As Integer
		
		Private _col_Prefix As String
		
		Private _col_IsUsingIndependentSaleNumber As Integer
		
		Private _col_SalePrefix As String
		
		''' <summary>
		''' Adding a clinic to this set runs attach_tbl_Clinics, and removing one runs
		''' detach_tbl_Clinics.
		''' </summary>
		Private _tbl_Clinics As EntitySet(Of tbl_Clinic)
		
		Private _tbl_ZipCode As EntityRef(Of tbl_ZipCode)
	
    Public Sub New()
				MyBase.New
        ' The set is created eagerly so tbl_Clinics never returns Nothing. The zip code reference
        ' starts empty, leaving col_ZipCodeID free to change until a zip code is loaded or
        ' assigned.
        Me._tbl_Clinics = New EntitySet(Of tbl_Clinic)(AddressOf Me.attach_tbl_Clinics, AddressOf Me.detach_tbl_Clinics)
        Me._tbl_ZipCode = CType(Nothing,EntityRef(Of tbl_ZipCode))
			End Sub
    
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
    
    ''' <summary>
    ''' Shows the name column; on a new instance it returns Nothing until col_Consern is set.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return col_Consern
    End Function
    
    ''' <summary>
    ''' The database generates this key, and AutoSync.OnInsert reads it back after an insert is
    ''' submitted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ZipCodeID", DbType:="Int")>  _
    Public Property col_ZipCodeID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ZipCodeID
        End Get
        Set
            If (Me._col_ZipCodeID.Equals(value) = false) Then
                ' The ID is nullable, so Nothing means no zip code; once tbl_ZipCode is loaded or
                ' assigned, changing the raw ID throws.
                If Me._tbl_ZipCode.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_ZipCodeID = value
                Me.SendPropertyChanged("col_ZipCodeID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Address", DbType:="NVarChar(200)")>  _
    Public Property col_Address() As String
        Get
            Return Me._col_Address
        End Get
        Set
            ' String.Equals is ordinal and case-sensitive, so a change of letter case alone counts
            ' as a change, and Nothing and an empty string count as different values.
            If (String.Equals(Me._col_Address, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Address = value
                Me.SendPropertyChanged("col_Address")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The database's NOT NULL constraint rejects a row whose name is still Nothing when changes
    ''' are submitted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Consern", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property col_Consern() As String
        Get
            Return Me._col_Consern
        End Get
        Set
            If (String.Equals(Me._col_Consern, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Consern = value
                Me.SendPropertyChanged("col_Consern")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsUsingIndependentJournalNumber", DbType:="Int NOT NULL")>  _
    Public Property col_IsUsingIndependentJournalNumber() As Integer
        Get
            Return Me._col_IsUsingIndependentJournalNumber
        End Get
        Set
            If ((Me._col_IsUsingIndependentJournalNumber = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_IsUsingIndependentJournalNumber = value
                Me.SendPropertyChanged("col_IsUsingIndependentJournalNumber")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Prefix", DbType:="NVarChar(10)")>  _
    Public Property col_Prefix() As String
        Get
            Return Me._col_Prefix
        End Get
        Set
            ' The column is NVarChar(10), so a prefix longer than 10 characters does not fit,
            ' whereas the sale prefix allows 50.
            If (String.Equals(Me._col_Prefix, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Prefix = value
                Me.SendPropertyChanged("col_Prefix")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsUsingIndependentSaleNumber", DbType:="Int NOT NULL")>  _
    Public Property col_IsUsingIndependentSaleNumber() As Integer
        Get
            Return Me._col_IsUsingIndependentSaleNumber
        End Get
        Set
            If ((Me._col_IsUsingIndependentSaleNumber = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_IsUsingIndependentSaleNumber = value
                Me.SendPropertyChanged("col_IsUsingIndependentSaleNumber")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SalePrefix", DbType:="NVarChar(50)")>  _
    Public Property col_SalePrefix() As String
        Get
            Return Me._col_SalePrefix
        End Get
        Set
            If (String.Equals(Me._col_SalePrefix, value) = false) Then
                Me.SendPropertyChanging
                Me._col_SalePrefix = value
                Me.SendPropertyChanged("col_SalePrefix")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' This is a one-to-many link from this row's col_ID to each clinic's col_ConsernID, and this
    ''' side holds no foreign key.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Consern_tbl_Clinic", Storage:="_tbl_Clinics", ThisKey:="col_ID", OtherKey:="col_ConsernID")>  _
    Public Property tbl_Clinics() As EntitySet(Of tbl_Clinic)
        Get
            Return Me._tbl_Clinics
        End Get
        Set
            ' Assign replaces the set's contents instead of swapping the object, so the attach and
            ' detach callbacks stay wired and fire for the items moved.
            Me._tbl_Clinics.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ZipCode_tbl_Consern", Storage:="_tbl_ZipCode", ThisKey:="col_ZipCodeID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_ZipCode() As tbl_ZipCode
        Get
            Return Me._tbl_ZipCode.Entity
        End Get
        Set
            Dim previousValue As tbl_ZipCode = Me._tbl_ZipCode.Entity
            ' Passes when the zip code differs, or when the reference was never loaded or
            ' assigned, so that even assigning Nothing marks it assigned.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_ZipCode.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' The reference is cleared before the old zip code's tbl_Conserns removes this
                ' row, and the new one is stored before the add, so a call back into this setter
                ' with the same value returns at once.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_ZipCode.Entity = Nothing
                    previousValue.tbl_Conserns.Remove(Me)
                End If
                Me._tbl_ZipCode.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Conserns.Add(Me)
                    Me._col_ZipCodeID = value.col_ID
                Else
                    ' Because col_ZipCodeID is nullable, detaching stores Nothing and the column
                    ' is written as NULL; a zip code with col_ID 7 would instead give 7.
                    Me._col_ZipCodeID = Nothing
                End If
                Me.SendPropertyChanged("tbl_ZipCode")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Reuses the shared empty-name args, so listeners learn only that some property of this row is
    ''' about to change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
    ''' <summary>
    ''' Raises PropertyChanging on this row, then points the clinic's tbl_Consern at this row, so a
    ''' clinic added to tbl_Clinics also refers back here.
    ''' </summary>
    Private Sub attach_tbl_Clinics(ByVal entity As tbl_Clinic)
        Me.SendPropertyChanging
        entity.tbl_Consern = Me
    End Sub
    
    ''' <summary>
    ''' On removal, after the same PropertyChanging notification, the clinic's back reference is set
    ''' to Nothing.
    ''' </summary>
    Private Sub detach_tbl_Clinics(ByVal entity As tbl_Clinic)
        Me.SendPropertyChanging
        entity.tbl_Consern = Nothing
    End Sub
End Class
