' Maps one row of dbo.tbl_SettingUser to an object that LINQ to SQL can query, track and save.
' Each row holds per-user, per-form screen width, height and DPI values, plus the set of
' tbl_SettingUserControl rows linked to it. Each column property writes its private field and,
' only when the value differs, raises PropertyChanging before the write and PropertyChanged after
' it, so a DataContext sees the edit. The child collection is an EntitySet whose add and remove
' callbacks set or clear each child's back reference, so both ends of the link stay in step
' without the caller touching them.
Option Explicit On
Option Strict On
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.tbl_SettingUser")>  _
Public Class tbl_SettingUser
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' One instance is shared by every object and every change. The changing event always carries
    ''' an empty property name, so one cached args object spares an allocation on each setter call.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_UserID As Integer
    
    Private _col_FormID As Integer
    
    Private _col_ScreenResWidth As Integer
    
    Private _col_ScreenResHeight As Integer
    
    Private _col_ScreenDpi As Integer
    
    ''' <summary>
    ''' Created once in the constructor and never replaced. The Assign setter below only refills it,
    ''' and LINQ to SQL loads it through the Association mapping.
    ''' </summary>
    Private _tbl_SettingUserControls As EntitySet(Of tbl_SettingUserControl)
    
    Public Sub New()
        MyBase.New
        ' LINQ to SQL calls these two delegates when an entity enters or leaves the set. Adding a
        ' control to this collection therefore also points that control's tbl_SettingUser back at
        ' this row.
        Me._tbl_SettingUserControls = New EntitySet(Of tbl_SettingUserControl)(AddressOf Me.attach_tbl_SettingUserControls, AddressOf Me.detach_tbl_SettingUserControls)
    End Sub
    
    ''' <summary>
    ''' The database generates this value on insert, and AutoSync copies it back after
    ''' SubmitChanges, so a new object reads 0 until then. Because Storage names the field, LINQ to
    ''' SQL writes _col_ID directly and this setter's events do not fire.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' An equal value skips both events, so assigning 5 over 5 leaves the row unmarked as
            ' changed.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_UserID", DbType:="Int NOT NULL")>  _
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
    
    <Column(Storage:="_col_FormID", DbType:="Int NOT NULL")>  _
    Public Property col_FormID() As Integer
        Get
            Return Me._col_FormID
        End Get
        Set
            If ((Me._col_FormID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_FormID = value
                Me.SendPropertyChanged("col_FormID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_ScreenResWidth", DbType:="Int NOT NULL")>  _
    Public Property col_ScreenResWidth() As Integer
        Get
            Return Me._col_ScreenResWidth
        End Get
        Set
            If ((Me._col_ScreenResWidth = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ScreenResWidth = value
                Me.SendPropertyChanged("col_ScreenResWidth")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_ScreenResHeight", DbType:="Int NOT NULL")>  _
    Public Property col_ScreenResHeight() As Integer
        Get
            Return Me._col_ScreenResHeight
        End Get
        Set
            If ((Me._col_ScreenResHeight = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ScreenResHeight = value
                Me.SendPropertyChanged("col_ScreenResHeight")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_ScreenDpi", DbType:="Int NOT NULL")>  _
    Public Property col_ScreenDpi() As Integer
        Get
            Return Me._col_ScreenDpi
        End Get
        Set
            If ((Me._col_ScreenDpi = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ScreenDpi = value
                Me.SendPropertyChanged("col_ScreenDpi")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The children are the tbl_SettingUserControl rows whose col_UserSettingID equals this row's
    ''' col_ID. For example, with col_ID 7 only rows holding 7 belong here.
    ''' </summary>
    <Association(Name:="tbl_SettingUser_tbl_SettingUserControl", Storage:="_tbl_SettingUserControls", ThisKey:="col_ID", OtherKey:="col_UserSettingID")>  _
    Public Property tbl_SettingUserControls() As EntitySet(Of tbl_SettingUserControl)
        Get
            Return Me._tbl_SettingUserControls
        End Get
        Set
            ' Assign clears the existing set and adds the given entities rather than swapping the
            ' object. The attach and detach callbacks therefore run for each entity leaving or
            ' entering.
            Me._tbl_SettingUserControls.Assign(value)
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        ' In VB the hidden PropertyChangingEvent field stays Nothing until a handler subscribes,
        ' so with no listener nothing is raised.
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
        ' This raises the parent's changing event before the child's reference moves, so the
        ' change tracker learns that this object is about to change.
        Me.SendPropertyChanging
        entity.tbl_SettingUser = Me
    End Sub
    
    Private Sub detach_tbl_SettingUserControls(ByVal entity As tbl_SettingUserControl)
        Me.SendPropertyChanging
        ' Setting the child's reference to Nothing mirrors its removal from the set, so the child
        ' no longer points at this row.
        entity.tbl_SettingUser = Nothing
    End Sub
End Class
