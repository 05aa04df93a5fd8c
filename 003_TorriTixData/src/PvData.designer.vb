Option Strict On
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports Torritix.Business.Rules
Imports Torritix.Security
Imports Torritix.Common.Bll


#Region "tbl_AnimalStatusTranslation"
<Global.System.Obsolete("Use Torritix.Data.Translations")> _
<Table(Name:="dbo.tbl_AnimalStatusTranslation")> _
Public Class tbl_AnimalStatusTranslation
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_LanguageCode As String

    Private _col_refID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_Status As String

    Private _tbl_AnimalStatus As EntityRef(Of tbl_AnimalStatus)

    Private _tbl_Country As EntityRef(Of tbl_Country)

    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    Public Overrides Sub OnSaving(ByVal changeAction As ChangeAction)
        MyBase.OnSaving(changeAction)
        Select Case changeAction
            Case ChangeAction.Delete
            Case ChangeAction.Insert

        End Select
        col_UserID = User.UserId
    End Sub

    Private Sub OnValidate(ByVal action As ChangeAction)
        If tbl_AnimalStatus IsNot Nothing AndAlso Not tbl_AnimalStatus.col_StatusTypeEnumID.HasValue Then tbl_AnimalStatus.ValidateStatusType()
        If Me.HasErrors OrElse (tbl_AnimalStatus IsNot Nothing AndAlso tbl_AnimalStatus.HasErrors) Then
            Throw New Torritix.Common.Bll.ValidationException(Me.Error)
        End If
    End Sub


    Public Sub New()
        MyBase.New()

        Me._tbl_AnimalStatus = CType(Nothing, EntityRef(Of tbl_AnimalStatus))

        Me._tbl_Country = CType(Nothing, EntityRef(Of tbl_Country))

    End Sub


    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_ID <> value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LanguageCode", DbType:="NVarChar(5) NOT NULL", CanBeNull:=False)> _
    Public Property col_LanguageCode() As String
        Get
            Return Me._col_LanguageCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_LanguageCode, value) = False) Then
                If Me._tbl_Country.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._col_LanguageCode = value
                Me.SendPropertyChanged("col_LanguageCode")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_refID", DbType:="Int NOT NULL")> _
    Public Property col_refID() As Integer
        Get
            Return Me._col_refID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_refID <> value) Then
                If Me._tbl_AnimalStatus.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._col_refID = value
                Me.SendPropertyChanged("col_refID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Not (Me._col_UserID.Equals(value))) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Status", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_Status() As String
        Get
            Return Me._col_Status
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Status, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Status = value
                Me.SendPropertyChanged("col_Status")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AnimalStatus_tbl_AnimalStatusTranslation", Storage:="_tbl_AnimalStatus", ThisKey:="col_refID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_AnimalStatus() As tbl_AnimalStatus
        Get
            Return Me._tbl_AnimalStatus.Entity
        End Get
        Set(ByVal value As tbl_AnimalStatus)
            Dim previousValue As tbl_AnimalStatus = Me._tbl_AnimalStatus.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_AnimalStatus.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_AnimalStatus.Entity = Nothing
                    previousValue.tbl_AnimalStatusTranslations.Remove(Me)
                End If
                Me._tbl_AnimalStatus.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_AnimalStatusTranslations.Add(Me)
                    Me._col_refID = value.col_ID
                Else
                    Me._col_refID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_AnimalStatus")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Country_tbl_AnimalStatusTranslation", Storage:="_tbl_Country", ThisKey:="col_LanguageCode", OtherKey:="col_Culturename", IsForeignKey:=True)> _
    Public Property tbl_Country() As tbl_Country
        Get
            Return Me._tbl_Country.Entity
        End Get
        Set(ByVal value As tbl_Country)
            Dim previousValue As tbl_Country = Me._tbl_Country.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Country.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Country.Entity = Nothing
                    previousValue.tbl_AnimalStatusTranslations.Remove(Me)
                End If
                Me._tbl_Country.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_AnimalStatusTranslations.Add(Me)
                    Me._col_LanguageCode = value.col_Culturename
                Else
                    Me._col_LanguageCode = CType(Nothing, String)
                End If
                Me.SendPropertyChanged("tbl_Country")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
#End Region

#Region "tbl_AnimalWeight"
<Table(Name:="dbo.tbl_AnimalWeight")> _
Public Class tbl_AnimalWeight
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_AnimalID As Integer

    Private _col_JournalID As System.Nullable(Of Integer)

    Private _col_RDate As Date

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_Weight As Decimal

    Private _tbl_Animal As EntityRef(Of tbl_Animal)

    Private _tbl_Journal As EntityRef(Of tbl_Journal)

    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    Public Overrides Sub OnSaving(ByVal pChangeAction As ChangeAction)
        MyBase.OnSaving(pChangeAction)
        Select Case pChangeAction
            Case ChangeAction.Delete
            Case ChangeAction.Insert
                col_UserID = User.UserId
            Case ChangeAction.Update
                If Not col_UserID.HasValue Then
                    col_UserID = User.UserId
                End If
        End Select

    End Sub

    Public Sub New()
        MyBase.New()

        Me._tbl_Animal = CType(Nothing, EntityRef(Of tbl_Animal))

        Me._tbl_Journal = CType(Nothing, EntityRef(Of tbl_Journal))

    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_ID <> value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnimalID", DbType:="Int NOT NULL")> _
    Public Property col_AnimalID() As Integer
        Get
            Return Me._col_AnimalID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_AnimalID <> value) Then
                If Me._tbl_Animal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._col_AnimalID = value
                Me.SendPropertyChanged("col_AnimalID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalID", DbType:="Int")> _
    Public Property col_JournalID() As System.Nullable(Of Integer)
        Get
            Return Me._col_JournalID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Not (Me._col_JournalID.Equals(value))) Then
                If Me._tbl_Journal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._col_JournalID = value
                Me.SendPropertyChanged("col_JournalID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            If (Date.Compare(Me._col_RDate, value) <> 0) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Not (Me._col_UserID.Equals(value))) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Weight", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property col_Weight() As Decimal
        Get
            Return Me._col_Weight
        End Get
        Set(ByVal value As Decimal)
            If ((Me._col_Weight = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_Weight = value
                Me.SendPropertyChanged("col_Weight")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Animal_tbl_AnimalWeight", Storage:="_tbl_Animal", ThisKey:="col_AnimalID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Animal() As tbl_Animal
        Get
            Return Me._tbl_Animal.Entity
        End Get
        Set(ByVal value As tbl_Animal)
            Dim previousValue As tbl_Animal = Me._tbl_Animal.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Animal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Animal.Entity = Nothing
                    previousValue.tbl_AnimalWeights.Remove(Me)
                End If
                Me._tbl_Animal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_AnimalWeights.Add(Me)
                    Me._col_AnimalID = value.col_ID
                Else
                    Me._col_AnimalID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Animal")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Journal_tbl_AnimalWeight", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Journal() As tbl_Journal
        Get
            Return Me._tbl_Journal.Entity
        End Get
        Set(ByVal value As tbl_Journal)
            Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Journal.Entity = Nothing
                    previousValue.tbl_AnimalWeights.Remove(Me)
                End If
                Me._tbl_Journal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_AnimalWeights.Add(Me)
                    Me._col_JournalID = value.col_ID
                Else
                    Me._col_JournalID = CType(Nothing, Integer?)
                End If
                Me.SendPropertyChanged("tbl_Journal")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
#End Region
