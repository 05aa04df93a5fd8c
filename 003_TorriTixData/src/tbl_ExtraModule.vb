' Maps dbo.tbl_ExtraModule rows to a LINQ to SQL entity that owns a one-to-many set of
' tbl_ExtraModuleSub rows, matched by their col_ExtraModuleID against this row's col_ID. Each
' column setter skips unchanged values and raises PropertyChanging before and PropertyChanged
' after the write, which is what the DataContext uses to track edits. Adding a sub to the set or
' removing one goes through the attach/detach callbacks, which hand the link to the sub's
' tbl_ExtraModule property. This side holds no foreign key, so none of its setters are guarded.
Imports System.Data.Linq

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_ExtraModule")>  _
Public Class tbl_ExtraModule
	Inherits EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' A single empty-named argument is shared by all instances and reused for every
	''' PropertyChanging raise.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_LicenseKey As String
	
	Private _col_ModuleDescription As String
	
	Private _col_ModuleEnumID As Integer
	
	Private _col_ModuleName As String
	
	Private _col_IsSub As Integer
	
	''' <summary>
	''' Subs whose col_ExtraModuleID equals this row's col_ID; the constructor installs the
	''' callbacks that keep their back-references set.
	''' </summary>
	Private _tbl_ExtraModuleSubs As EntitySet(Of tbl_ExtraModuleSub)
	
		
	Public Overrides Function GetID() As Integer
		Return col_ID
	End Function
	
	Public Sub New()
		MyBase.New
		' Without these callbacks, adding a sub to the set would leave its tbl_ExtraModule
		' reference untouched.
		Me._tbl_ExtraModuleSubs = New EntitySet(Of tbl_ExtraModuleSub)(AddressOf Me.attach_tbl_ExtraModuleSubs, AddressOf Me.detach_tbl_ExtraModuleSubs)
	End Sub
	
	''' <summary>
	''' Identity key, filled back from the database after insert because of AutoSync OnInsert; it is
	''' 0 before the row is inserted.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	''' Nullable here, so a module can exist without a user; Equals treats two Nothing values as
	''' unchanged.
	''' </summary>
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LicenseKey", DbType:="NVarChar(200)")>  _
	Public Property col_LicenseKey() As String
		Get
			Return Me._col_LicenseKey
		End Get
		Set
			' The 200-character column limit is not checked by this setter; Nothing is accepted
			' because the column allows NULL.
			If (String.Equals(Me._col_LicenseKey, value) = false) Then
				Me.SendPropertyChanging
				Me._col_LicenseKey = value
				Me.SendPropertyChanged("col_LicenseKey")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ModuleDescription", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property col_ModuleDescription() As String
		Get
			Return Me._col_ModuleDescription
		End Get
		Set
			' The column is NOT NULL with a limit of 100 characters, but the setter itself checks
			' neither.
			If (String.Equals(Me._col_ModuleDescription, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ModuleDescription = value
				Me.SendPropertyChanged("col_ModuleDescription")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ModuleEnumID", DbType:="Int NOT NULL")>  _
	Public Property col_ModuleEnumID() As Integer
		Get
			Return Me._col_ModuleEnumID
		End Get
		Set
			If ((Me._col_ModuleEnumID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ModuleEnumID = value
				Me.SendPropertyChanged("col_ModuleEnumID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ModuleName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_ModuleName() As String
		Get
			Return Me._col_ModuleName
		End Get
		Set
			' The column is NOT NULL and limited to 50 characters; neither rule is enforced here.
			If (String.Equals(Me._col_ModuleName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ModuleName = value
				Me.SendPropertyChanged("col_ModuleName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsSub", DbType:="Int NOT NULL")>  _
	Public Property col_IsSub() As Integer
		Get
			Return Me._col_IsSub
		End Get
		Set
			' An Int column rather than a Boolean, so any integer is stored as given.
			If ((Me._col_IsSub = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_IsSub = value
				Me.SendPropertyChanged("col_IsSub")
			End If
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ExtraModule_tbl_ExtraModuleSub", Storage:="_tbl_ExtraModuleSubs", ThisKey:="col_ID", OtherKey:="col_ExtraModuleID")>
    Public Property tbl_ExtraModuleSubs() As EntitySet(Of tbl_ExtraModuleSub)
        Get
            Return Me._tbl_ExtraModuleSubs
        End Get
        Set(value As EntitySet(Of tbl_ExtraModuleSub))
            ' Assign refills the existing set, keeping the instance that carries the attach/detach
            ' callbacks.
            Me._tbl_ExtraModuleSubs.Assign(value)
        End Set
    End Property

	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Raises PropertyChanging on this module, then sets the sub's back-reference to it.
    ''' </summary>
    Private Sub attach_tbl_ExtraModuleSubs(ByVal entity As tbl_ExtraModuleSub)
        Me.SendPropertyChanging
        entity.tbl_ExtraModule = Me
    End Sub

    ''' <summary>
    ''' Clears the sub's back-reference when it leaves this module's set.
    ''' </summary>
    Private Sub detach_tbl_ExtraModuleSubs(ByVal entity As tbl_ExtraModuleSub)
        Me.SendPropertyChanging
        entity.tbl_ExtraModule = Nothing
    End Sub
	
End Class
