' Maps one row of dbo.tbl_TaxGroupPeriod to a LINQ to SQL entity. The row holds a rate for a tax
' group, a start date and an optional end date. Each column setter ignores a value equal to the
' current one. Otherwise it raises PropertyChanging before storing the value and PropertyChanged
' after, so a DataContext can track the edit. The group link is held both as the tbl_TaxGroup
' reference and as the col_TaxGroupID key, and the tbl_TaxGroup setter keeps the two in step.
Imports System.ComponentModel
Imports System.Data.Linq

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_TaxGroupPeriod")>  _
Partial Public Class tbl_TaxGroupPeriod
	Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty name serves every changing notification, so listeners
    ''' learn that something will change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

	Private _col_TaxGroupID As Integer

	Private _col_UserID As System.Nullable(Of Integer)

	Private _col_Rate As Decimal

	Private _col_ValidFrom As Date

	Private _col_ValidTo As Nullable(Of DateTime)

    ''' <summary>
    ''' Its HasLoadedOrAssignedValue flag decides whether col_TaxGroupID may still be set directly.
    ''' </summary>
    Private _tbl_TaxGroup As EntityRef(Of tbl_TaxGroup)

    Public Sub New()
		MyBase.New
        ' Starts unloaded, so col_TaxGroupID can be set freely until a group is loaded or
        ' assigned.
        Me._tbl_TaxGroup = New EntityRef(Of tbl_TaxGroup)
    End Sub

    ''' <summary>
    ''' The database generates this identity value, and AutoSync.OnInsert copies it back here after
    ''' an insert.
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

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TaxGroupID", DbType:="Int NOT NULL")>  _
	Public Property col_TaxGroupID() As Integer
		Get
			Return Me._col_TaxGroupID
		End Get
		Set
            If ((Me._col_TaxGroupID = value)  _
                        = false) Then
                ' Once a group object is present, changing only the key would split the two, so
                ' the change is refused and tbl_TaxGroup must be assigned instead.
                If Me._tbl_TaxGroup.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_TaxGroupID = value
                Me.SendPropertyChanged("col_TaxGroupID")
            End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
            ' Equals is used instead of =, because = on nullables gives Nothing when either side
            ' is Nothing, and the If would then treat a change such as 5 to Nothing as no change.
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Rate", DbType:="Decimal(18,4) NOT NULL")>  _
	Public Property col_Rate() As Decimal
		Get
			Return Me._col_Rate
		End Get
		Set
            If ((Me._col_Rate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_Rate = value
                Me.SendPropertyChanged("col_Rate")
            End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ValidFrom", DbType:="DateTime NOT NULL")>  _
	Public Property col_ValidFrom() As Date
		Get
			Return Me._col_ValidFrom
		End Get
		Set
            If ((Me._col_ValidFrom = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ValidFrom = value
                Me.SendPropertyChanged("col_ValidFrom")
            End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ValidTo", DbType:="DateTime")>  _
	Public Property col_ValidTo() As Nullable(Of DateTime)
		Get
			Return Me._col_ValidTo
		End Get
		Set
            ' A Nothing end date is what GetValidTaxGroups selects as a current period, and Equals
            ' makes clearing the date count as a change.
            If (Me._col_ValidTo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_ValidTo = value
                Me.SendPropertyChanged("col_ValidTo")
            End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_TaxGroup_tbl_TaxGroupPeriod", Storage:="_tbl_TaxGroup", ThisKey:="col_TaxGroupID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_TaxGroup() As tbl_TaxGroup
		Get
			Return Me._tbl_TaxGroup.Entity
		End Get
		Set
            Dim previousValue As tbl_TaxGroup = Me._tbl_TaxGroup.Entity
            ' Also runs when nothing is loaded yet, so assigning a value to an unloaded reference
            ' still records it.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_TaxGroup.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    ' Cleared before the removal, so this period no longer points at the old group
                    ' while the old group's collection drops it.
                    Me._tbl_TaxGroup.Entity = Nothing
                    previousValue.tbl_TaxGroupPeriods.Remove(Me)
                End If
                Me._tbl_TaxGroup.Entity = value
                ' For example, moving from a group with col_ID 5 to one with col_ID 9 adds this
                ' period to the new group's periods and sets col_TaxGroupID to 9, while assigning
                ' Nothing sets the key to 0.
                If (Not (value) Is Nothing) Then
                    value.tbl_TaxGroupPeriods.Add(Me)
                    Me._col_TaxGroupID = value.col_ID
                Else
                    Me._col_TaxGroupID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_TaxGroup")
            End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
		
	Protected Overridable Sub SendPropertyChanging()
		' PropertyChangingEvent is the hidden backing field VB creates for the event, and it is
		' Nothing while no handler is attached.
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
