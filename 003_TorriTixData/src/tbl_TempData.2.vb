' Maps one row of dbo.tbl_TempData to a LINQ to SQL entity. The row holds an owner id, a type
' number and a free-text data column, plus creation and update stamps. Each setter stores a value
' only when it differs from the current one. Around that store it raises PropertyChanging and then
' PropertyChanged, so a DataContext can detect the edit. The user and date stamps are filled by
' OnValidate in the other part of this class, not by callers.
Imports System.ComponentModel

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_TempData")>  _
Partial Public Class tbl_TempData
	Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' A single empty-named instance is reused, so changing listeners are not told which property
    ''' changed.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

	Private _col_RDate As Date

	Private _col_UDate As Date

	Private _col_UserID As Integer

	Private _col_TypeEnum As Integer

	Private _col_OwnerID As Integer

	Private _col_Data As String
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Public Sub New()
		MyBase.New
	End Sub

    ''' <summary>
    ''' Identity key: the database assigns the value, and AutoSync.OnInsert writes it back after an
    ''' insert.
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
    ''' OnValidate sets this only on insert, so it keeps the creation time while col_UDate moves on
    ''' each update.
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

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UDate", DbType:="DateTime NOT NULL")>  _
	Public Property col_UDate() As Date
		Get
			Return Me._col_UDate
		End Get
		Set
            If ((Me._col_UDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_UDate = value
                Me.SendPropertyChanged("col_UDate")
            End If
		End Set
	End Property

	''' <summary>
	''' OnValidate overwrites this on every insert and update, so a value a caller sets here does
	''' not reach the database.
	''' </summary>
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

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TypeEnum", DbType:="Int NOT NULL")>  _
	Public Property col_TypeEnum() As Integer
		Get
			Return Me._col_TypeEnum
		End Get
		Set
            If ((Me._col_TypeEnum = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_TypeEnum = value
                Me.SendPropertyChanged("col_TypeEnum")
            End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_OwnerID", DbType:="Int NOT NULL")>  _
	Public Property col_OwnerID() As Integer
		Get
			Return Me._col_OwnerID
		End Get
		Set
            If ((Me._col_OwnerID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_OwnerID = value
                Me.SendPropertyChanged("col_OwnerID")
            End If
		End Set
	End Property

	''' <summary>
	''' The column is declared not nullable, so a row must have a string here before it is
	''' submitted.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Data", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=false)>  _
	Public Property col_Data() As String
		Get
			Return Me._col_Data
		End Get
		Set
            ' The shared String.Equals accepts Nothing on either side, so comparing against a
            ' field that was never set does not throw.
            If (String.Equals(Me._col_Data, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Data = value
                Me.SendPropertyChanged("col_Data")
            End If
		End Set
	End Property
	
	Protected Overridable Sub SendPropertyChanging()
		' The hidden event field is Nothing while no handler is attached, and the event is raised
		' only when one is.
		If ((Not (Me.PropertyChangingEvent) Is Nothing) _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing) _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
