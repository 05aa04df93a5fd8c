Option Strict Off
Option Explicit On

<System.Data.Linq.Mapping.Table(Name:="dbo.tbl_MedicineOldPrice")>  _
Public Class tbl_MedicineOldPrice
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_OldMedicineID As System.Nullable(Of Integer)
	
	Private _col_PriceJournalID As System.Nullable(Of Integer)
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<System.Data.Linq.Mapping.Column(Storage:="_col_ID", AutoSync:=System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<System.Data.Linq.Mapping.Column(Storage:="_col_OldMedicineID", DbType:="Int")>  _
	Public Property col_OldMedicineID() As System.Nullable(Of Integer)
		Get
			Return Me._col_OldMedicineID
		End Get
		Set
			If (Me._col_OldMedicineID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_OldMedicineID = value
				Me.SendPropertyChanged("col_OldMedicineID")
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.Column(Storage:="_col_PriceJournalID", DbType:="Int")>  _
	Public Property col_PriceJournalID() As System.Nullable(Of Integer)
		Get
			Return Me._col_PriceJournalID
		End Get
		Set
			If (Me._col_PriceJournalID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_PriceJournalID = value
				Me.SendPropertyChanged("col_PriceJournalID")
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.Column(Storage:="_col_UserID", DbType:="Int")>  _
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
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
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
