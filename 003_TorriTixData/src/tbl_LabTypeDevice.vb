' Maps rows of dbo.tbl_LabTypeDevice to objects for LINQ to SQL. Each row holds an identity key,
' an optional user ID, an optional device code, and required name and supplier strings. The class
' has no associations. Each setter compares with the stored value and, only on a real change,
' raises PropertyChanging, stores the value, then raises PropertyChanged, so a listening
' DataContext can track edits.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_LabTypeDevice")> _
Public Class tbl_LabTypeDevice
	Implements INotifyPropertyChanging, INotifyPropertyChanged

	Private _col_ID As Integer

	Private _col_UserID As Nullable(Of Integer)

	Private _col_DeviceCode As String

	Private _col_DeviceName As String

	Private _col_DeviceSupplier As String

	Public Sub New()
		MyBase.New
	End Sub

	''' <summary>
	''' Identity primary key generated by the database and read back after insert through
	''' AutoSync.OnInsert. Setting it to its current number raises no events.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)> _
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

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
	Public Property col_UserID() As Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			' Nullable.Equals treats Nothing and Nothing as equal, so clearing an already empty
			' user ID raises nothing.
			If (Me._col_UserID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property

	''' <summary>
	''' Nullable column limited to eight characters in the database. The setter does not check the
	''' length.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DeviceCode", DbType:="NVarChar(8)")> _
	Public Property col_DeviceCode() As String
		Get
			Return Me._col_DeviceCode
		End Get
		Set
			If (String.Equals(Me._col_DeviceCode, value) = false) Then
				Me.SendPropertyChanging
				Me._col_DeviceCode = value
				Me.SendPropertyChanged("col_DeviceCode")
			End If
		End Set
	End Property

	''' <summary>
	''' CanBeNull:=False mirrors NOT NULL, so name and supplier both need values before the row is
	''' submitted.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DeviceName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)> _
	Public Property col_DeviceName() As String
		Get
			Return Me._col_DeviceName
		End Get
		Set
			If (String.Equals(Me._col_DeviceName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_DeviceName = value
				Me.SendPropertyChanged("col_DeviceName")
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DeviceSupplier", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)> _
	Public Property col_DeviceSupplier() As String
		Get
			Return Me._col_DeviceSupplier
		End Get
		Set
			If (String.Equals(Me._col_DeviceSupplier, value) = false) Then
				Me.SendPropertyChanging
				Me._col_DeviceSupplier = value
				Me.SendPropertyChanged("col_DeviceSupplier")
			End If
		End Set
	End Property

	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Shared args reused for every changing notification. Only PropertyChanged carries the
    ''' property name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        ' Raises only when a handler is attached to the event's backing delegate.
        If ((Not (Me.PropertyChangingEvent) Is Nothing) = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing) = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
