Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.tbl_AnimalSpeciesTranslation")>  _
Partial Public Class tbl_AnimalSpeciesTranslation
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_refID As Integer
    
    Private _col_LanguageCode As String
    
    Private _col_Species As String
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _tbl_AnimalSpecy As System.Data.Linq.EntityRef(Of tbl_AnimalSpecy)
    
    Private _tbl_Country As System.Data.Linq.EntityRef(Of tbl_Country)
    
    Public Sub New()
        MyBase.New
        Me._tbl_AnimalSpecy = CType(Nothing,System.Data.Linq.EntityRef(Of tbl_AnimalSpecy))
        Me._tbl_Country = CType(Nothing,System.Data.Linq.EntityRef(Of tbl_Country))
    End Sub
    
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true, UpdateCheck:=UpdateCheck.Never)>  _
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
    
    <Column(Storage:="_col_refID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>  _
    Public Property col_refID() As Integer
        Get
            Return Me._col_refID
        End Get
        Set
            If ((Me._col_refID = value)  _
                        = false) Then
                If Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_refID = value
                Me.SendPropertyChanged("col_refID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_LanguageCode", DbType:="NVarChar(5) NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>  _
    Public Property col_LanguageCode() As String
        Get
            Return Me._col_LanguageCode
        End Get
        Set
            If (String.Equals(Me._col_LanguageCode, value) = false) Then
                If Me._tbl_Country.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_LanguageCode = value
                Me.SendPropertyChanged("col_LanguageCode")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_Species", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>  _
    Public Property col_Species() As String
        Get
            Return Me._col_Species
        End Get
        Set
            If (String.Equals(Me._col_Species, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Species = value
                Me.SendPropertyChanged("col_Species")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_UserID", DbType:="Int", UpdateCheck:=UpdateCheck.Never)>  _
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
    
    <Association(Name:="tbl_AnimalSpecy_tbl_AnimalSpeciesTranslation", Storage:="_tbl_AnimalSpecy", ThisKey:="col_refID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_AnimalSpecy() As tbl_AnimalSpecy
        Get
            Return Me._tbl_AnimalSpecy.Entity
        End Get
        Set
            Dim previousValue As tbl_AnimalSpecy = Me._tbl_AnimalSpecy.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_AnimalSpecy.Entity = Nothing
                    previousValue.tbl_AnimalSpeciesTranslations.Remove(Me)
                End If
                Me._tbl_AnimalSpecy.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_AnimalSpeciesTranslations.Add(Me)
                    Me._col_refID = value.col_ID
                Else
                    Me._col_refID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_AnimalSpecy")
            End If
        End Set
    End Property
    
    <Association(Name:="tbl_Country_tbl_AnimalSpeciesTranslation", Storage:="_tbl_Country", ThisKey:="col_LanguageCode", OtherKey:="col_Culturename", IsForeignKey:=true)>  _
    Public Property tbl_Country() As tbl_Country
        Get
            Return Me._tbl_Country.Entity
        End Get
        Set
            Dim previousValue As tbl_Country = Me._tbl_Country.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_Country.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Country.Entity = Nothing
                    previousValue.tbl_AnimalSpeciesTranslations.Remove(Me)
                End If
                Me._tbl_Country.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_AnimalSpeciesTranslations.Add(Me)
                    Me._col_LanguageCode = value.col_Culturename
                Else
                    Me._col_LanguageCode = Nothing
                End If
                Me.SendPropertyChanged("tbl_Country")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
