' Maps rows of dbo.tbl_InventorySettingsCalculationMethod for LINQ to SQL: a method name, a user
' ID and an identity key. It also holds the set of tbl_InventorySettingsByAccountingEntity rows
' whose col_InventoryMethodID points at it. Scalar setters notify only on real changes. The child
' set is wired to attach and detach callbacks that set each child's
' tbl_InventorySettingsCalculationMethod property. That property's setter in turn adds or removes
' the child here, so either side can be edited and both end up consistent.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
''' <summary>
''' Represents tbl_InventorySettingsCalculationMethod entity class.
''' </summary>
<Table(Name:="dbo.tbl_InventorySettingsCalculationMethod")>  _
Public Class tbl_InventorySettingsCalculationMethod
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' The same empty-named argument object is shared by every PropertyChanging event this class
    ''' raises.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_Method As String
    
    Private _col_UserID As Integer
    
    Private _tbl_InventorySettingsByAccountingEntities As EntitySet(Of tbl_InventorySettingsByAccountingEntity)
    
    Public Sub New()
        MyBase.New
        ' Passing the two callbacks is what makes Add and Remove on this set update each child's
        ' back-reference and key.
        Me._tbl_InventorySettingsByAccountingEntities = New EntitySet(Of tbl_InventorySettingsByAccountingEntity)(AddressOf Me.attach_tbl_InventorySettingsByAccountingEntities, AddressOf Me.detach_tbl_InventorySettingsByAccountingEntities)
    End Sub
    
    ''' <summary>
    ''' This is a database-generated identity, and after an insert AutoSync.OnInsert copies the new
    ''' value back into the property.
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Method", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property col_Method() As String
        Get
            Return Me._col_Method
        End Get
        Set
            ' The comparison is ordinal and case-sensitive and accepts Nothing on either side, so
            ' setting the same text again raises no events.
            If (String.Equals(Me._col_Method, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Method = value
                Me.SendPropertyChanged("col_Method")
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
    ''' ThisKey col_ID against OtherKey col_InventoryMethodID is the inverse of the foreign-key
    ''' association declared on tbl_InventorySettingsByAccountingEntity.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventorySettingsCalculationMethod_tbl_InventorySettingsByAccountingEntity", Storage:="_tbl_InventorySettingsByAccountingEntities", ThisKey:="col_ID", OtherKey:="col_InventoryMethodID")>  _
    Public Property tbl_InventorySettingsByAccountingEntities() As EntitySet(Of tbl_InventorySettingsByAccountingEntity)
        Get
            Return Me._tbl_InventorySettingsByAccountingEntities
        End Get
        Set
            ' Assign replaces the contents of the existing set with the given items rather than
            ' swapping the object, so the set keeps its callbacks.
            Me._tbl_InventorySettingsByAccountingEntities.Assign(value)
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        ' No event is raised when nothing subscribes to PropertyChanging.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
    ''' <summary>
    ''' Called when a child is added: it signals that this method row is changing, then sets the
    ''' child's reference. The child's setter copies col_ID into its col_InventoryMethodID, so a
    ''' method with col_ID 5 gives the child key 5.
    ''' </summary>
    Private Sub attach_tbl_InventorySettingsByAccountingEntities(ByVal entity As tbl_InventorySettingsByAccountingEntity)
        Me.SendPropertyChanging
        entity.tbl_InventorySettingsCalculationMethod = Me
    End Sub
    
    ''' <summary>
    ''' Called when a child is removed: it clears the child's reference, and that setter also resets
    ''' the child's col_InventoryMethodID to 0.
    ''' </summary>
    Private Sub detach_tbl_InventorySettingsByAccountingEntities(ByVal entity As tbl_InventorySettingsByAccountingEntity)
        Me.SendPropertyChanging
        entity.tbl_InventorySettingsCalculationMethod = Nothing
    End Sub
End Class
