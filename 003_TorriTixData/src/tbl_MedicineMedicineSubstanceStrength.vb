' Maps one row of dbo.tbl_MedicineMedicineSubstanceStrength through LINQ to SQL, linking a
' medicine row to a substance-strength row with an integer order. The two foreign-key integers and
' the two EntityRef associations are kept in step. The association setters write the key fields
' directly and add this row to the parent's child collection, while the key setters refuse changes
' once a reference is loaded or assigned. Every setter raises PropertyChanging before the write
' and PropertyChanged after it, so the DataContext can track edits. On insert or update,
' OnValidate stamps a missing or zero user ID before validation runs.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Common.Bll
Imports Torritix.Security

<Table(Name:="dbo.tbl_MedicineMedicineSubstanceStrength")> _
Public Class tbl_MedicineMedicineSubstanceStrength
	Inherits EntityBase
	Implements ILinqToSqlValidate, System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

	Private _col_ID As Integer
	Private _col_UserID As System.Nullable(Of Integer)
	Private _col_MedicineID As Integer
	Private _col_SubstanceOrder As Integer
	Private _col_MedicineSubstanceStrengthID As Integer
	Private _tbl_MedicineSubstanceStrength As EntityRef(Of tbl_MedicineSubstanceStrength)
	Private _tbl_Medicine As EntityRef(Of tbl_Medicine)

	''' <summary>
	''' One shared instance with an empty property name serves every PropertyChanging raise of every
	''' instance, since no name is passed for that event.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Public Overrides ReadOnly Property RequiresChangeLogHelp As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' col_ID is generated by the database and synced back only on insert, so before the first
    ''' submit this returns 0.
    ''' </summary>
    Public Overrides Function GetID() As Integer
		Return col_ID
    End Function

   Public Sub Validate() Implements ILinqToSqlValidate.Validate
    End Sub
	
	''' <summary>
	''' LINQ to SQL looks up a method with this name and ChangeAction parameter and calls it during
	''' SubmitChanges; deletes skip both the stamping and the validation.
	''' </summary>
	Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
		If (action = ChangeAction.Insert) Or (action = ChangeAction.Update) Then
			' A Nothing user ID makes the first test Nothing, which If treats as False, so
			' HasValue decides; e.g. Nothing and 0 both become User.UserId, while 5 is kept.
			If (col_UserID = 0) OrElse (Not col_UserID.HasValue) Then
                col_UserID = User.UserId
            End If
			Me.Validate()
			Me.ThrowExceptionOnValidationError()
		End If
	End Sub
		
	Public Sub New()
		MyBase.New
		' Both references start as default EntityRef values with nothing loaded or assigned, which
		' is the state the key setters check before allowing a key change.
		Me._tbl_MedicineSubstanceStrength = CType(Nothing, EntityRef(Of tbl_MedicineSubstanceStrength))
		Me._tbl_Medicine = CType(Nothing, EntityRef(Of tbl_Medicine))
    End Sub
	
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
	
	<Column(Storage:="_col_UserID", DbType:="Int")>  _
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
	
	<Column(Storage:="_col_MedicineID", DbType:="Int NOT NULL")>  _
	Public Property col_MedicineID() As Integer 
		Get
			Return Me._col_MedicineID
		End Get
		Set
			If ((Me._col_MedicineID = value)  _
						= false) Then 
				' Once the medicine reference is loaded or assigned, changing the key alone would
				' leave it disagreeing with the entity, so this throws; change the row through
				' tbl_Medicine instead.
				If Me._tbl_Medicine.HasLoadedOrAssignedValue Then Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				Me.SendPropertyChanging
				Me._col_MedicineID = value
				Me.SendPropertyChanged("col_MedicineID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_SubstanceOrder", DbType:="Int NOT NULL")>  _
	Public Property col_SubstanceOrder() As Integer 
		Get
			Return Me._col_SubstanceOrder
		End Get
		Set
			If ((Me._col_SubstanceOrder = value)  _
						= false) Then 
				Me.SendPropertyChanging
				Me._col_SubstanceOrder = value
				Me.SendPropertyChanged("col_SubstanceOrder")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_MedicineSubstanceStrengthID", DbType:="Int NOT NULL")>  _
	Public Property col_MedicineSubstanceStrengthID() As Integer 
		Get
			Return Me._col_MedicineSubstanceStrengthID
		End Get
		Set
			If ((Me._col_MedicineSubstanceStrengthID = value)  _
						= false) Then 
				' Same guard as col_MedicineID: once this reference holds a value, the key can
				' only change through tbl_MedicineSubstanceStrength.
				If Me._tbl_MedicineSubstanceStrength.HasLoadedOrAssignedValue Then Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				Me.SendPropertyChanging
				Me._col_MedicineSubstanceStrengthID = value
				Me.SendPropertyChanged("col_MedicineSubstanceStrengthID")
			End If
		End Set
	End Property
	
	<Association(Name:="tbl_MedicineSubstanceStrength_tbl_MedicineMedicineSubstanceStrength", Storage:="_tbl_MedicineSubstanceStrength", ThisKey:="col_MedicineSubstanceStrengthID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_MedicineSubstanceStrength() As tbl_MedicineSubstanceStrength 
		Get
			Return Me._tbl_MedicineSubstanceStrength.Entity
		End Get
		Set
			Dim previousValue As tbl_MedicineSubstanceStrength = Me._tbl_MedicineSubstanceStrength.Entity
			' The HasLoadedOrAssignedValue test lets the first assignment through even when value
			' equals the current entity, for example Nothing on a new row.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_MedicineSubstanceStrength.HasLoadedOrAssignedValue = false)) Then 
				Me.SendPropertyChanging
				' Detach from the old parent first, clearing the reference before this row is
				' removed from that parent's child collection.
				If (Not (previousValue) Is Nothing) Then 
					Me._tbl_MedicineSubstanceStrength.Entity = Nothing
					previousValue.tbl_MedicineMedicineSubstanceStrengths.Remove(Me)
				End If
				Me._tbl_MedicineSubstanceStrength.Entity = value
				If (Not (value) Is Nothing) Then 
					value.tbl_MedicineMedicineSubstanceStrengths.Add(Me)
					' The storage field is written directly because the
					' col_MedicineSubstanceStrengthID setter would throw now that the reference is
					' assigned; e.g. a strength row with col_ID 42 sets the key to 42.
					Me._col_MedicineSubstanceStrengthID = value.col_ID
				Else
					' Assigning Nothing resets the key to 0.
					Me._col_MedicineSubstanceStrengthID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_MedicineSubstanceStrength")
			End If
		End Set
	End Property
	
	''' <summary>
	''' DeleteOnNull makes LINQ to SQL delete this row on submit when tbl_Medicine is set to
	''' Nothing, instead of saving a key of 0.
	''' </summary>
	<Association(Name:="tbl_Medicine_tbl_MedicineMedicineSubstanceStrength", Storage:="_tbl_Medicine", ThisKey:="col_MedicineID", OtherKey:="col_ID", IsForeignKey:=true, DeleteRule:="CASCADE", DeleteOnNull:=true)>  _
	Public Property tbl_Medicine() As tbl_Medicine 
		Get
			Return Me._tbl_Medicine.Entity
		End Get
		Set
			Dim previousValue As tbl_Medicine = Me._tbl_Medicine.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Medicine.HasLoadedOrAssignedValue = false)) Then 
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then 
					Me._tbl_Medicine.Entity = Nothing
					previousValue.tbl_MedicineMedicineSubstanceStrengths.Remove(Me)
				End If
				Me._tbl_Medicine.Entity = value
				If (Not (value) Is Nothing) Then 
					value.tbl_MedicineMedicineSubstanceStrengths.Add(Me)
					Me._col_MedicineID = value.col_ID
				Else
					Me._col_MedicineID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_Medicine")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		' PropertyChangingEvent is the hidden backing field of the event; it is Nothing while no
		' handler is attached, and then nothing is raised.
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then 
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then 
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
