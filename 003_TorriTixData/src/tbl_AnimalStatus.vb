' Maps the dbo.tbl_AnimalStatus table as a LINQ to SQL entity. The entity holds an identity key, a
' user stamp, a reference text and a type number, plus child sets of per-language translations and
' of the animals that point to it. Column setters notify only when a value really differs. The
' class handles its own PropertyChanged event, so mapped changes and localized-text changes are
' validated as they happen. OnSaving stamps the current user and, on delete, sets a flag that lets
' the next OnValidate skip its checks once.
Imports Torritix.Common.Bll
Imports Torritix.Common.Base
Imports Torritix.Common.Resources
Imports Torritix.Security
Imports Torritix.AppConfig
Imports System.ComponentModel
Imports System.Data.Linq
<Global.System.Data.Linq.Mapping.Table(Name:="dbo.tbl_AnimalStatus")>
Public Class tbl_AnimalStatus
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared event-args instance with an empty property name is reused for every
    ''' PropertyChanging notification, so no object is allocated per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Set by OnSaving for a delete and cleared again by OnValidate after it skips validation, so
    ''' the suspension lasts for a single validation pass only.
    ''' </summary>
    Private m_SuspendValidation As Boolean = False
    Private _col_ID As Integer
    Private _col_UserID As Integer?
    Private _col_pvRef As String
    Private _col_StatusTypeEnumID As Integer?
    Private _tbl_AnimalStatusTranslations As EntitySet(Of tbl_AnimalStatusTranslation)
    Private _tbl_Animals As EntitySet(Of tbl_Animal)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New()
        ' Each child set is built with attach and detach callbacks, so adding a translation or
        ' animal to the set points its back-reference at this status, and removing it clears that
        ' reference.
        Me._tbl_AnimalStatusTranslations = New EntitySet(Of tbl_AnimalStatusTranslation)(AddressOf Me.attach_tbl_AnimalStatusTranslations, AddressOf Me.detach_tbl_AnimalStatusTranslations)
        Me._tbl_Animals = New EntitySet(Of tbl_Animal)(AddressOf Me.attach_tbl_Animals, AddressOf Me.detach_tbl_Animals)
    End Sub

#Region "Overrides"
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, changeAction As ChangeAction)
        MyBase.ContextOnSubmit(pContext, changeAction)
    End Sub

    ''' <summary>
    ''' The delete case only raises the suspension flag and an insert adds nothing extra; every save
    ''' action then stamps the current user into col_UserID.
    ''' </summary>
    Public Overrides Sub OnSaving(changeAction As ChangeAction)
        MyBase.OnSaving(changeAction)

        Select Case changeAction
            Case ChangeAction.Insert
            Case ChangeAction.Delete
                m_SuspendValidation = True

        End Select

        col_UserID = User.UserId
    End Sub

#End Region

#Region "Properties"
    ''' <summary>
    ''' Reading and writing use different sources. Reading looks up col_ID in the shared
    ''' Translations.Instance.AnimalStatus table and turns a null or empty result into an empty
    ''' string. Writing edits this entity's own translation rows for the enterprise language.
    ''' </summary>
    Public Property col_LocalizedStatus() As String
        Get
            Dim Value As String = Translations.Instance.AnimalStatus.GetValue(col_ID)
            If Not String.IsNullOrEmpty(Value) Then
                Return Value
            Else
                Return ""
            End If
        End Get
        Set(value As String)
            ' Finds this status's translation row for the enterprise language; when none exists, a
            ' new one is added to the child set, whose attach callback links it back here.
            Dim AnimalStatus As tbl_AnimalStatusTranslation = (From t In tbl_AnimalStatusTranslations Where t.col_refID = col_ID AndAlso t.col_LanguageCode = Settings.Enterprise.LanguageCode Select t).FirstOrDefault()
            If AnimalStatus Is Nothing Then
                AnimalStatus = New tbl_AnimalStatusTranslation()
                tbl_AnimalStatusTranslations.Add(AnimalStatus)
            End If
            With AnimalStatus
                .tbl_AnimalStatus = Me
                .col_Status = value
                .col_LanguageCode = Settings.Enterprise.LanguageCode
                .col_UserID = User.UserId
                ' Raised by hand because no mapped column of this entity changed; the handler
                ' below reacts by running ValidateLocalizedStatus.
                RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs("col_LocalizedStatus"))
            End With
        End Set
    End Property
#End Region

#Region "Validations"
    ''' <summary>
    ''' Runs on every change notification this entity raises. It applies the length check first,
    ''' then the property's own rule, and the required-field check only while HasErrors is still
    ''' false, so a property that already failed is not also flagged as missing.
    ''' </summary>
    Private Sub tbl_AnimalStatus_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles Me.PropertyChanged
        'Let the base class perform the validations.
        ValidateFieldLength(e.PropertyName)

        Select Case e.PropertyName
            Case "col_LocalizedStatus"
                ValidateLocalizedStatus()
            Case "col_StatusTypeEnumID"
                ValidateStatusType()
        End Select

        If Not HasErrors Then
            ValidateRequiredField(e.PropertyName)
        End If
    End Sub

    Private Sub ValidateLocalizedStatus()
        Dim MaxLength As Integer = 50
        ' Reads the text for the enterprise language from the child set rather than the shared
        ' lookup, so it sees the value the setter just wrote. A missing row counts as empty: 51
        ' characters gives a max-length error, 0 characters a required-field error, and 1 to 50
        ' passes.
        Dim Status As String = (From t In tbl_AnimalStatusTranslations Where t.col_refID = col_ID AndAlso t.col_LanguageCode = Settings.Enterprise.LanguageCode Select t.col_Status).FirstOrDefault()
        If Status Is Nothing Then Status = ""
        If Status.Length > MaxLength Then
            AddMaxLengthValidationError("col_LocalizedStatus", MaxLength)
        ElseIf Status.Length = 0 Then
            AddRequiredField("col_LocalizedStatus")
        End If
    End Sub

    Public Sub ValidateStatusType()
        If col_StatusTypeEnumID Is Nothing Then _
            AddRequiredField("col_StatusTypeEnumID", GlossaryRes.Type)
    End Sub

    ''' <summary>
    ''' Clears earlier errors, then checks required fields and afterwards field lengths. It throws a
    ''' ValidationException as soon as either step leaves errors, so lengths are never checked on a
    ''' record missing required values. When the delete flag is set, all checks are skipped and the
    ''' flag is reset.
    ''' </summary>
    Private Sub OnValidate(action As ChangeAction)
        RemoveValidationError()
        If Not m_SuspendValidation Then
            'Let the base class perform the validations.
            ValidateRequiredFields()
            If HasErrors Then
                Throw New ValidationException([Error])
            End If

            ValidateFieldLengths()
            If HasErrors Then
                Throw New ValidationException([Error])
            End If
        Else
            m_SuspendValidation = False
        End If
    End Sub
#End Region

#Region "Mapping"
    ''' <summary>
    ''' Identity key generated by the database; AutoSync.OnInsert copies the new value back after
    ''' insert, and UpdateCheck.Never keeps this column, like the others here, out of concurrency
    ''' comparisons.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_col_UserID", DbType:="Int", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>
    Public Property col_UserID() As Integer?
        Get
            Return Me._col_UserID
        End Get
        Set(value As Integer?)
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_col_pvRef", DbType:="NVarChar(50)", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>
    Public Property col_pvRef() As String
        Get
            Return Me._col_pvRef
        End Get
        Set(value As String)
            If (String.Equals(Me._col_pvRef, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_pvRef = value
                Me.SendPropertyChanged("col_pvRef")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_col_StatusTypeEnumID", DbType:="Int", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>
    Public Property col_StatusTypeEnumID() As Integer?
        Get
            Return Me._col_StatusTypeEnumID
        End Get
        Set(value As Integer?)
            If (Me._col_StatusTypeEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_StatusTypeEnumID = value
                Me.SendPropertyChanged("col_StatusTypeEnumID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Translations join on their col_refID equal to this col_ID; setting the property loads the
    ''' given entities into the existing set through Assign instead of replacing the set object.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Association(Name:="tbl_AnimalStatus_tbl_AnimalStatusTranslation", Storage:="_tbl_AnimalStatusTranslations", ThisKey:="col_ID", OtherKey:="col_refID")>
    Public Property tbl_AnimalStatusTranslations() As EntitySet(Of tbl_AnimalStatusTranslation)
        Get
            Return Me._tbl_AnimalStatusTranslations
        End Get
        Set(value As EntitySet(Of tbl_AnimalStatusTranslation))
            Me._tbl_AnimalStatusTranslations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Animals link to this status through their col_StatusID column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Association(Name:="tbl_AnimalStatus_tbl_Animal", Storage:="_tbl_Animals", ThisKey:="col_ID", OtherKey:="col_StatusID")>
    Public Property tbl_Animals() As EntitySet(Of tbl_Animal)
        Get
            Return Me._tbl_Animals
        End Get
        Set(value As EntitySet(Of tbl_Animal))
            Me._tbl_Animals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Both raisers check for subscribers first; with none, a value is stored without any
    ''' notification.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Calls SendPropertyChanging before changing the child's back-reference so the change is
    ''' tracked; the detach callbacks follow the same order but set the reference to Nothing.
    ''' </summary>
    Private Sub attach_tbl_AnimalStatusTranslations(ByVal entity As tbl_AnimalStatusTranslation)
        Me.SendPropertyChanging()
        entity.tbl_AnimalStatus = Me
    End Sub

    Private Sub detach_tbl_AnimalStatusTranslations(ByVal entity As tbl_AnimalStatusTranslation)
        Me.SendPropertyChanging()
        entity.tbl_AnimalStatus = Nothing
    End Sub

    Private Sub attach_tbl_Animals(ByVal entity As tbl_Animal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalStatus = Me
    End Sub

    Private Sub detach_tbl_Animals(ByVal entity As tbl_Animal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalStatus = Nothing
    End Sub
#End Region

End Class
