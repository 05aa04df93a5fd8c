Option Strict Off
Option Explicit On

<System.Data.Linq.Mapping.Table(Name:="dbo.tbl_MyClinicLogin")>  _
Public Class tbl_MyClinicLogin
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_CustomerID As Integer
	
	Private _col_PassWord As String
	
	Private _col_ExpiresTime As Date
	
	Private _col_CountryCode As String
	
	Private _tbl_Customer As System.Data.Linq.EntityRef(Of tbl_Customer)
	
	Public Sub New()
		MyBase.New
		Me._tbl_Customer = New System.Data.Linq.EntityRef(Of tbl_Customer)()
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
	
	<System.Data.Linq.Mapping.Column(Storage:="_col_CustomerID", DbType:="Int NOT NULL")>  _
	Public Property col_CustomerID() As Integer
		Get
			Return Me._col_CustomerID
		End Get
		Set
			If ((Me._col_CustomerID = value)  _
						= false) Then
				If Me._tbl_Customer.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_CustomerID = value
				Me.SendPropertyChanged("col_CustomerID")
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.Column(Storage:="_col_PassWord", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_PassWord() As String
		Get
			Return Me._col_PassWord
		End Get
		Set
			If (String.Equals(Me._col_PassWord, value) = false) Then
				Me.SendPropertyChanging
				Me._col_PassWord = value
				Me.SendPropertyChanged("col_PassWord")
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.Column(Storage:="_col_ExpiresTime", DbType:="DateTime NOT NULL")>  _
	Public Property col_ExpiresTime() As Date
		Get
			Return Me._col_ExpiresTime
		End Get
		Set
			If ((Me._col_ExpiresTime = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ExpiresTime = value
				Me.SendPropertyChanged("col_ExpiresTime")
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.Column(Storage:="_col_CountryCode", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_CountryCode() As String
		Get
			Return Me._col_CountryCode
		End Get
		Set
			If (String.Equals(Me._col_CountryCode, value) = false) Then
				Me.SendPropertyChanging
				Me._col_CountryCode = value
				Me.SendPropertyChanged("col_CountryCode")
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.Association(Name:="tbl_Customer_tbl_MyClinicLogin", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Customer() As tbl_Customer
		Get
			Return Me._tbl_Customer.Entity
		End Get
		Set
			Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Customer.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_Customer.Entity = Nothing
					previousValue.tbl_MyClinicLogins.Remove(Me)
				End If
				Me._tbl_Customer.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_MyClinicLogins.Add(Me)
					Me._col_CustomerID = value.col_ID
				Else
					Me._col_CustomerID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_Customer")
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
