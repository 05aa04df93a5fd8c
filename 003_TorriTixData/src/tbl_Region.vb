' Maps each row of dbo.tbl_Region to an object whose region name, date and user id are tracked by
' LINQ to SQL. Every setter raises a changing event before the field is written and a changed
' event after, so a change tracker listening to these events sees each edit. Two collections hold
' the region's clinics and price factors. Adding an item to one of them sets that item's region to
' this object, and removing it clears that region.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_Region")> _
Public Class tbl_Region
	Inherits EntityBase
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' One shared instance with an empty property name is reused for every changing notification,
	''' so listeners are not told which property is about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_Region As String
	
	Private _col_Date As System.Nullable(Of Date)
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _tbl_Clinics As EntitySet(Of tbl_Clinic)
	
	Private _tbl_PriceFactors As EntitySet(Of tbl_PriceFactor)
	
#Region "Extensibility Method Definitions"
    
    ''' <summary>
    ''' Returns the identity key, which the database generates and AutoSync copies back on insert; a
    ''' new, unsaved instance still holds 0.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
    
#End Region
	
	Public Sub New()
		MyBase.New
		' The attach and detach delegates run whenever an item enters or leaves the set, keeping
		' each child's region reference in step with set membership.
		Me._tbl_Clinics = New EntitySet(Of tbl_Clinic)(AddressOf Me.attach_tbl_Clinics, AddressOf Me.detach_tbl_Clinics)
		Me._tbl_PriceFactors = New EntitySet(Of tbl_PriceFactor)(AddressOf Me.attach_tbl_PriceFactors, AddressOf Me.detach_tbl_PriceFactors)
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			' Events fire only on a real change, so assigning the current value raises nothing.
			If ((Me._col_ID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Region", DbType:="NVarChar(50)")>  _
	Public Property col_Region() As String
		Get
			Return Me._col_Region
		End Get
		Set
			' The shared String.Equals accepts Nothing on either side: Nothing against Nothing
			' counts as equal, but Nothing against an empty string does not.
			If (String.Equals(Me._col_Region, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Region = value
				Me.SendPropertyChanged("col_Region")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Date", DbType:="DateTime")>  _
	Public Property col_Date() As System.Nullable(Of Date)
		Get
			Return Me._col_Date
		End Get
		Set
			' Nullable equality treats two Nothing values as equal, so clearing an already empty
			' date raises no events.
			If (Me._col_Date.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_Date = value
				Me.SendPropertyChanged("col_Date")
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Region_tbl_Clinic", Storage:="_tbl_Clinics", ThisKey:="col_ID", OtherKey:="col_RegionID")>  _
	Public Property tbl_Clinics() As EntitySet(Of tbl_Clinic)
		Get
			Return Me._tbl_Clinics
		End Get
		Set
			' Assign replaces the contents of the existing set rather than the set itself, so the
			' attach and detach callbacks still run for each item.
			Me._tbl_Clinics.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Region_tbl_PriceFactor", Storage:="_tbl_PriceFactors", ThisKey:="col_ID", OtherKey:="col_RegionID")>  _
	Public Property tbl_PriceFactors() As EntitySet(Of tbl_PriceFactor)
		Get
			Return Me._tbl_PriceFactors
		End Get
		Set
			Me._tbl_PriceFactors.Assign(value)
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		' Raising the event is skipped when no handler is subscribed.
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Sub attach_tbl_Clinics(ByVal entity As tbl_Clinic)
		' The region announces a change before the child's reference is rewritten.
		Me.SendPropertyChanging
		entity.tbl_Region = Me
	End Sub
	
	Private Sub detach_tbl_Clinics(ByVal entity As tbl_Clinic)
		Me.SendPropertyChanging
		' A child removed from the set is left with no region.
		entity.tbl_Region = Nothing
	End Sub
	
	Private Sub attach_tbl_PriceFactors(ByVal entity As tbl_PriceFactor)
		Me.SendPropertyChanging
		entity.tbl_Region = Me
	End Sub
	
	Private Sub detach_tbl_PriceFactors(ByVal entity As tbl_PriceFactor)
		Me.SendPropertyChanging
		entity.tbl_Region = Nothing
	End Sub
End Class
