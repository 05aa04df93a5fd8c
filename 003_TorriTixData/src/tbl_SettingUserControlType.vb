' Maps one row of dbo.tbl_SettingUserControlType, which pairs a control type string with a class
' name string, to a LINQ to SQL entity. That entity also exposes the tbl_SettingUserControl rows
' that refer to it. Setters raise PropertyChanging and PropertyChanged only when a value really
' changes, which feeds DataContext change tracking. The EntitySet's add and remove callbacks set
' or clear each child's tbl_SettingUserControlType, so the link stays consistent from both sides.
Option Explicit On
Option Strict On
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.tbl_SettingUserControlType")>  _
Public Class tbl_SettingUserControlType
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' This cached empty-name args object is reused by every instance, because the changing event
    ''' never names a property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_ControlType As String
    
    Private _col_ClassName As String
    
    Private _tbl_SettingUserControls As EntitySet(Of tbl_SettingUserControl)
    
    Public Sub New()
        MyBase.New
        Me._tbl_SettingUserControls = New EntitySet(Of tbl_SettingUserControl)(AddressOf Me.attach_tbl_SettingUserControls, AddressOf Me.detach_tbl_SettingUserControls)
    End Sub
    
    ''' <summary>
    ''' The database generates this value on insert, and AutoSync copies it back into the field. It
    ''' reads 0 on a new object until SubmitChanges completes.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
    
    ''' <summary>
    ''' The column is NOT NULL, but the field starts as Nothing, so a new instance needs this value
    ''' set before its insert is submitted. The setter does not check the 100-character length.
    ''' </summary>
    <Column(Storage:="_col_ControlType", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property col_ControlType() As String
        Get
            Return Me._col_ControlType
        End Get
        Set
            ' String.Equals treats two Nothing values as equal but treats Nothing and an empty
            ' string as different. Changing Nothing to "" therefore raises both events and marks
            ' the row changed.
            If (String.Equals(Me._col_ControlType, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ControlType = value
                Me.SendPropertyChanged("col_ControlType")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same rules as col_ControlType, with a 200-character column: it must be set before insert,
    ''' and the length is checked only by the database.
    ''' </summary>
    <Column(Storage:="_col_ClassName", DbType:="NVarChar(200) NOT NULL", CanBeNull:=false)>  _
    Public Property col_ClassName() As String
        Get
            Return Me._col_ClassName
        End Get
        Set
            If (String.Equals(Me._col_ClassName, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ClassName = value
                Me.SendPropertyChanged("col_ClassName")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The children are the tbl_SettingUserControl rows whose col_ControlTypeID equals this row's
    ''' col_ID.
    ''' </summary>
    <Association(Name:="tbl_SettingUserControlType_tbl_SettingUserControl", Storage:="_tbl_SettingUserControls", ThisKey:="col_ID", OtherKey:="col_ControlTypeID")>  _
    Public Property tbl_SettingUserControls() As EntitySet(Of tbl_SettingUserControl)
        Get
            Return Me._tbl_SettingUserControls
        End Get
        Set
            ' This clears the current set and adds the given entities, running the detach and then
            ' the attach callback for each one.
            Me._tbl_SettingUserControls.Assign(value)
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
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
    
    Private Sub attach_tbl_SettingUserControls(ByVal entity As tbl_SettingUserControl)
        ' The changing event fires before the child is relinked, so the change tracker sees this
        ' object as affected.
        Me.SendPropertyChanging
        entity.tbl_SettingUserControlType = Me
    End Sub
    
    Private Sub detach_tbl_SettingUserControls(ByVal entity As tbl_SettingUserControl)
        ' Clearing the child's reference keeps it in step with its removal from this set.
        Me.SendPropertyChanging
        entity.tbl_SettingUserControlType = Nothing
    End Sub
End Class
