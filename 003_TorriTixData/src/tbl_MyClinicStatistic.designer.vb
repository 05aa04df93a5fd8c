Option Strict Off
Option Explicit On

<System.Data.Linq.Mapping.Table(Name:="dbo.tbl_MyClinicStatistics")>  _
Public Class tbl_MyClinicStatistic
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_YearMonth As String
	
	Private _col_NumberOfLogins As Integer
	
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
	
	<System.Data.Linq.Mapping.Column(Storage:="_col_YearMonth", DbType:="NVarChar(10) NOT NULL", CanBeNull:=false)>  _
	Public Property col_YearMonth() As String
		Get
			Return Me._col_YearMonth
		End Get
		Set
			If (String.Equals(Me._col_YearMonth, value) = false) Then
				Me.SendPropertyChanging
				Me._col_YearMonth = value
				Me.SendPropertyChanged("col_YearMonth")
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.Column(Storage:="_col_NumberOfLogins", DbType:="Int NOT NULL")>  _
	Public Property col_NumberOfLogins() As Integer
		Get
			Return Me._col_NumberOfLogins
		End Get
		Set
			If ((Me._col_NumberOfLogins = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_NumberOfLogins = value
				Me.SendPropertyChanged("col_NumberOfLogins")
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
