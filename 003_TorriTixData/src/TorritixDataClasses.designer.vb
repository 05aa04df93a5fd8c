Option Strict On
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_SurveyTemplate")>  _
Partial Public Class tbl_SurveyTemplate
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_Name As String
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _col_TypeID As Integer
    
    Private _col_IsSystem As Boolean
    
    Private _col_IsDeleted As Boolean
    
    Private _col_ClinicID As System.Nullable(Of Integer)
    
    Private _tbl_Hospitalises As EntitySet(Of tbl_Hospitalise)
    
    Private _tbl_SurveyTemplateQuestions As EntitySet(Of tbl_SurveyTemplateQuestion)
    
    Private _tbl_HospitaliseTemplates As EntitySet(Of tbl_HospitaliseTemplate)
    
    Private _tbl_Clinic As EntityRef(Of tbl_Clinic)
    
    Public Sub New()
        Me._tbl_Hospitalises = New EntitySet(Of tbl_Hospitalise)(AddressOf Me.attach_tbl_Hospitalises, AddressOf Me.detach_tbl_Hospitalises)
        Me._tbl_SurveyTemplateQuestions = New EntitySet(Of tbl_SurveyTemplateQuestion)(AddressOf Me.attach_tbl_SurveyTemplateQuestions, AddressOf Me.detach_tbl_SurveyTemplateQuestions)
        Me._tbl_HospitaliseTemplates = New EntitySet(Of tbl_HospitaliseTemplate)(AddressOf Me.attach_tbl_HospitaliseTemplates, AddressOf Me.detach_tbl_HospitaliseTemplates)
        Me._tbl_Clinic = CType(Nothing,EntityRef(Of tbl_Clinic))
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(200) NOT NULL", CanBeNull:=false)>  _
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set
            If (String.Equals(Me._col_Name, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TypeID", DbType:="Int NOT NULL")>  _
    Public Property col_TypeID() As Integer
        Get
            Return Me._col_TypeID
        End Get
        Set
            If ((Me._col_TypeID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_TypeID = value
                Me.SendPropertyChanged("col_TypeID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsSystem", DbType:="Bit NOT NULL")>  _
    Public Property col_IsSystem() As Boolean
        Get
            Return Me._col_IsSystem
        End Get
        Set
            If ((Me._col_IsSystem = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_IsSystem = value
                Me.SendPropertyChanged("col_IsSystem")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsDeleted", DbType:="Bit NOT NULL")>  _
    Public Property col_IsDeleted() As Boolean
        Get
            Return Me._col_IsDeleted
        End Get
        Set
            If ((Me._col_IsDeleted = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_IsDeleted = value
                Me.SendPropertyChanged("col_IsDeleted")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ClinicID", DbType:="Int")>  _
    Public Property col_ClinicID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ClinicID
        End Get
        Set
            If (Me._col_ClinicID.Equals(value) = false) Then
                If Me._tbl_Clinic.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_ClinicID = value
                Me.SendPropertyChanged("col_ClinicID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_SurveyTemplate_tbl_Hospitalise", Storage:="_tbl_Hospitalises", ThisKey:="col_ID", OtherKey:="col_SurveyTemplateID")>  _
    Public Property tbl_Hospitalises() As EntitySet(Of tbl_Hospitalise)
        Get
            Return Me._tbl_Hospitalises
        End Get
        Set
            Me._tbl_Hospitalises.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_SurveyTemplate_tbl_SurveyTemplateQuestion", Storage:="_tbl_SurveyTemplateQuestions", ThisKey:="col_ID", OtherKey:="col_SurveyTemplateID")>  _
    Public Property tbl_SurveyTemplateQuestions() As EntitySet(Of tbl_SurveyTemplateQuestion)
        Get
            Return Me._tbl_SurveyTemplateQuestions
        End Get
        Set
            Me._tbl_SurveyTemplateQuestions.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_SurveyTemplate_tbl_HospitaliseTemplate", Storage:="_tbl_HospitaliseTemplates", ThisKey:="col_ID", OtherKey:="col_SurveyTemplateID")>  _
    Public Property tbl_HospitaliseTemplates() As EntitySet(Of tbl_HospitaliseTemplate)
        Get
            Return Me._tbl_HospitaliseTemplates
        End Get
        Set
            Me._tbl_HospitaliseTemplates.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Clinic_tbl_SurveyTemplate", Storage:="_tbl_Clinic", ThisKey:="col_ClinicID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_Clinic() As tbl_Clinic
        Get
            Return Me._tbl_Clinic.Entity
        End Get
        Set
            Dim previousValue As tbl_Clinic = Me._tbl_Clinic.Entity
            If ((Object.Equals(previousValue, value)=false)  _
                        OrElse (Me._tbl_Clinic.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Clinic.Entity = Nothing
                    previousValue.tbl_SurveyTemplates.Remove(Me)
                End If
                Me._tbl_Clinic.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_SurveyTemplates.Add(Me)
                    Me._col_ClinicID = value.col_ID
                Else
                    Me._col_ClinicID = CType(Nothing,System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Clinic")
            End If
        End Set
    End Property
    
    Public Shadows Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Shadows Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
    Private Sub attach_tbl_Hospitalises(ByVal entity As tbl_Hospitalise)
        Me.SendPropertyChanging
        entity.tbl_SurveyTemplate = Me
    End Sub
    
    Private Sub detach_tbl_Hospitalises(ByVal entity As tbl_Hospitalise)
        Me.SendPropertyChanging
        entity.tbl_SurveyTemplate = Nothing
    End Sub
    
    Private Sub attach_tbl_SurveyTemplateQuestions(ByVal entity As tbl_SurveyTemplateQuestion)
        Me.SendPropertyChanging
        entity.tbl_SurveyTemplate = Me
    End Sub
    
    Private Sub detach_tbl_SurveyTemplateQuestions(ByVal entity As tbl_SurveyTemplateQuestion)
        Me.SendPropertyChanging
        entity.tbl_SurveyTemplate = Nothing
    End Sub
    
    Private Sub attach_tbl_HospitaliseTemplates(ByVal entity As tbl_HospitaliseTemplate)
        Me.SendPropertyChanging
        entity.tbl_SurveyTemplate = Me
    End Sub
    
    Private Sub detach_tbl_HospitaliseTemplates(ByVal entity As tbl_HospitaliseTemplate)
        Me.SendPropertyChanging
        entity.tbl_SurveyTemplate = Nothing
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_SurveyResultInfo")>  _
Partial Public Class tbl_SurveyResultInfo
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_UDate As Date
    
    Private _col_UserID As Integer
    
    Private _col_RefID As Integer
    
    Private _col_SurveyTemplateId As Integer
    
    Private _tbl_SurveyResults As EntitySet(Of tbl_SurveyResult)
    
    Public Sub New()
        Me._tbl_SurveyResults = New EntitySet(Of tbl_SurveyResult)(AddressOf Me.attach_tbl_SurveyResults, AddressOf Me.detach_tbl_SurveyResults)
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RefID", DbType:="Int NOT NULL")>  _
    Public Property col_RefID() As Integer
        Get
            Return Me._col_RefID
        End Get
        Set
            If ((Me._col_RefID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_RefID = value
                Me.SendPropertyChanged("col_RefID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SurveyTemplateId", DbType:="Int NOT NULL")>  _
    Public Property col_SurveyTemplateId() As Integer
        Get
            Return Me._col_SurveyTemplateId
        End Get
        Set
            If ((Me._col_SurveyTemplateId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_SurveyTemplateId = value
                Me.SendPropertyChanged("col_SurveyTemplateId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_SurveyResultInfo_tbl_SurveyResult", Storage:="_tbl_SurveyResults", ThisKey:="col_ID", OtherKey:="col_SurveyInfoID")>  _
    Public Property tbl_SurveyResults() As EntitySet(Of tbl_SurveyResult)
        Get
            Return Me._tbl_SurveyResults
        End Get
        Set
            Me._tbl_SurveyResults.Assign(value)
        End Set
    End Property
    
    Public Shadows Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Shadows Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
    Private Sub attach_tbl_SurveyResults(ByVal entity As tbl_SurveyResult)
        Me.SendPropertyChanging
        entity.tbl_SurveyResultInfo = Me
    End Sub
    
    Private Sub detach_tbl_SurveyResults(ByVal entity As tbl_SurveyResult)
        Me.SendPropertyChanging
        entity.tbl_SurveyResultInfo = Nothing
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_SurveyResult")>  _
Partial Public Class tbl_SurveyResult
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_SurveyQuestionID As Integer
    
    Private _col_Value As String
    
    Private _col_SurveyInfoID As Integer
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _tbl_SurveyResultInfo As EntityRef(Of tbl_SurveyResultInfo)
    
    Private _tbl_SurveyQuestion As EntityRef(Of tbl_SurveyQuestion)
    
    Public Sub New()
        Me._tbl_SurveyResultInfo = CType(Nothing,EntityRef(Of tbl_SurveyResultInfo))
        Me._tbl_SurveyQuestion = CType(Nothing,EntityRef(Of tbl_SurveyQuestion))
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SurveyQuestionID", DbType:="Int NOT NULL")>  _
    Public Property col_SurveyQuestionID() As Integer
        Get
            Return Me._col_SurveyQuestionID
        End Get
        Set
            If ((Me._col_SurveyQuestionID = value)  _
                        = false) Then
                If Me._tbl_SurveyQuestion.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_SurveyQuestionID = value
                Me.SendPropertyChanged("col_SurveyQuestionID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Value", DbType:="NVarChar(250)")>  _
    Public Property col_Value() As String
        Get
            Return Me._col_Value
        End Get
        Set
            If (String.Equals(Me._col_Value, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Value = value
                Me.SendPropertyChanged("col_Value")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SurveyInfoID", DbType:="Int NOT NULL")>  _
    Public Property col_SurveyInfoID() As Integer
        Get
            Return Me._col_SurveyInfoID
        End Get
        Set
            If ((Me._col_SurveyInfoID = value)  _
                        = false) Then
                If Me._tbl_SurveyResultInfo.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_SurveyInfoID = value
                Me.SendPropertyChanged("col_SurveyInfoID")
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
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_SurveyResultInfo_tbl_SurveyResult", Storage:="_tbl_SurveyResultInfo", ThisKey:="col_SurveyInfoID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_SurveyResultInfo() As tbl_SurveyResultInfo
        Get
            Return Me._tbl_SurveyResultInfo.Entity
        End Get
        Set
            Dim previousValue As tbl_SurveyResultInfo = Me._tbl_SurveyResultInfo.Entity
            If ((Object.Equals(previousValue, value)=false)  _
                        OrElse (Me._tbl_SurveyResultInfo.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_SurveyResultInfo.Entity = Nothing
                    previousValue.tbl_SurveyResults.Remove(Me)
                End If
                Me._tbl_SurveyResultInfo.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_SurveyResults.Add(Me)
                    Me._col_SurveyInfoID = value.col_ID
                Else
                    Me._col_SurveyInfoID = CType(0,Integer)
                End If
                Me.SendPropertyChanged("tbl_SurveyResultInfo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_SurveyQuestion_tbl_SurveyResult", Storage:="_tbl_SurveyQuestion", ThisKey:="col_SurveyQuestionID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_SurveyQuestion() As tbl_SurveyQuestion
        Get
            Return Me._tbl_SurveyQuestion.Entity
        End Get
        Set
            Dim previousValue As tbl_SurveyQuestion = Me._tbl_SurveyQuestion.Entity
            If ((Object.Equals(previousValue, value)=false)  _
                        OrElse (Me._tbl_SurveyQuestion.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_SurveyQuestion.Entity = Nothing
                    previousValue.tbl_SurveyResults.Remove(Me)
                End If
                Me._tbl_SurveyQuestion.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_SurveyResults.Add(Me)
                    Me._col_SurveyQuestionID = value.col_ID
                Else
                    Me._col_SurveyQuestionID = CType(0,Integer)
                End If
                Me.SendPropertyChanged("tbl_SurveyQuestion")
            End If
        End Set
    End Property
    
    Public Shadows Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Shadows Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
