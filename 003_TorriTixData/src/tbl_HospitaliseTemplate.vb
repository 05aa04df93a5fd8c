' Maps one row of dbo.tbl_HospitaliseTemplate to a LINQ to SQL entity with one property per
' column, plus two child collections and one optional survey-template reference. Each setter
' raises PropertyChanging before it writes and PropertyChanged after, but only when the value
' really differs, so the DataContext can track the row. Links are kept two-way: the EntitySet
' callbacks set each child's back-reference, and the tbl_SurveyTemplate setter updates both the
' old and new parent collections and the key. OnSaving writes the audit columns when the row is
' saved.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_HospitaliseTemplate")> _
Public Class tbl_HospitaliseTemplate
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging raise, so
    ''' listeners learn only that some change is coming, not which property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As New PropertyChangingEventArgs(String.Empty)
    ''' <summary>
    ''' Returns the identity key, which stays 0 on a new entity until AutoSync copies the generated
    ''' value back after insert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
    ''' <summary>
    ''' The base logic runs first. On Insert only, the creation date and creator are stamped; the
    ''' update date and user are stamped for any action passed in. Because these writes go through
    ''' the property setters, they raise change notifications like any other edit.
    ''' </summary>
    Public Overrides Sub OnSaving(changeAction As ChangeAction)
        MyBase.OnSaving(changeAction)
        Select Case changeAction
        Case System.Data.Linq.ChangeAction.Insert
            ' Now is local machine time, not UTC, and the same value is stamped into col_UDate a
            ' moment later.
            col_RDate = Now
            col_CreatedByUserId = Torritix.Security.User.UserId
        End Select
        col_UserID = Torritix.Security.User.UserId
        col_UDate = Now
    End Sub

    Private _col_ID As Integer
    Private _col_ParentID As Integer
    Private _col_Name As String
    Private _col_IsFolder As Boolean
    Private _col_SharedWithUsers As String
    Private _col_SharedWithDepartments As String
    Private _col_ForSpecies As String
    Private _col_Description As String
    Private _col_RDate As Date
    Private _col_UDate As Date
    Private _col_CreatedByUserId As Nullable(Of Integer)
    Private _col_UserID As Nullable(Of Integer)
    Private _col_SurveyTemplateID As Nullable(Of Integer)

    Private _tbl_HospitaliseTreatmentPlanTemplates As EntitySet(Of tbl_HospitaliseTreatmentPlanTemplate)
    Private _tbl_HospitaliseMedicinePlanTemplates As EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)
    Private _tbl_SurveyTemplate As EntityRef(Of tbl_SurveyTemplate)

    ''' <summary>
    ''' The EntitySets get attach and detach callbacks, so adding or removing a child also rewires
    ''' its parent link. The EntityRef starts empty, with HasLoadedOrAssignedValue False until it is
    ''' loaded or assigned.
    ''' </summary>
    Public Sub New()
        _tbl_HospitaliseTreatmentPlanTemplates = New EntitySet(Of tbl_HospitaliseTreatmentPlanTemplate)(New Action(Of tbl_HospitaliseTreatmentPlanTemplate)(AddressOf Me.attach_tbl_HospitaliseTreatmentPlanTemplates), New Action(Of tbl_HospitaliseTreatmentPlanTemplate)(AddressOf Me.detach_tbl_HospitaliseTreatmentPlanTemplates))
        _tbl_HospitaliseMedicinePlanTemplates = New EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)(New Action(Of tbl_HospitaliseMedicinePlanTemplate)(AddressOf Me.attach_tbl_HospitaliseMedicinePlanTemplates), New Action(Of tbl_HospitaliseMedicinePlanTemplate)(AddressOf Me.detach_tbl_HospitaliseMedicinePlanTemplates))
        _tbl_SurveyTemplate = New EntityRef(Of tbl_SurveyTemplate)()
    End Sub

    ''' <summary>
    ''' The database generates the key on insert, and AutoSync.OnInsert writes it back into _col_ID
    ''' after SubmitChanges.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            ' Setter pattern shared by every column: an equal value is ignored, so setting col_ID
            ' from 5 to 5 raises no events and does not mark the row changed.
            If (Me._col_ID <> value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ParentID", DbType:="Int NOT NULL")> _
    Public Property col_ParentID() As Integer
        Get
            Return Me._col_ParentID
        End Get
        Set(value As Integer)
            If (Me._col_ParentID <> value) Then
                Me.SendPropertyChanging()
                Me._col_ParentID = value
                Me.SendPropertyChanged("col_ParentID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Name", DbType:="NVarChar(250) NOT NULL", CanBeNull:=False)> _
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(value As String)
            ' String.Equals is ordinal and case-sensitive: changing "Abc" to "ABC", or Nothing to
            ' "", counts as a change and raises both events.
            If (String.Equals(Me._col_Name, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsFolder", DbType:="Bit NOT NULL")> _
    Public Property col_IsFolder() As Boolean
        Get
            Return Me._col_IsFolder
        End Get
        Set(value As Boolean)
            If (Me._col_IsFolder <> value) Then
                Me.SendPropertyChanging()
                Me._col_IsFolder = value
                Me.SendPropertyChanged("col_IsFolder")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SharedWithUsers", DbType:="NVarChar(500)")> _
    Public Property col_SharedWithUsers() As String
        Get
            Return Me._col_SharedWithUsers
        End Get
        Set(value As String)
            If (String.Equals(Me._col_SharedWithUsers, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SharedWithUsers = value
                Me.SendPropertyChanged("col_SharedWithUsers")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SharedWithDepartments", DbType:="NVarChar(500)")> _
    Public Property col_SharedWithDepartments() As String
        Get
            Return Me._col_SharedWithDepartments
        End Get
        Set(value As String)
            If (String.Equals(Me._col_SharedWithDepartments, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SharedWithDepartments = value
                Me.SendPropertyChanged("col_SharedWithDepartments")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ForSpecies", DbType:="NVarChar(500)")> _
    Public Property col_ForSpecies() As String
        Get
            Return Me._col_ForSpecies
        End Get
        Set(value As String)
            If (String.Equals(Me._col_ForSpecies, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ForSpecies = value
                Me.SendPropertyChanged("col_ForSpecies")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Description", DbType:="NVarChar(250)")> _
    Public Property col_Description() As String
        Get
            Return Me._col_Description
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Description = value
                Me.SendPropertyChanged("col_Description")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime NOT NULL; OnSaving fills this on Insert, so callers need not set it before the
    ''' first save.
    ''' </summary>
    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(value As Date)
            If (Me._col_RDate <> value) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UDate", DbType:="DateTime NOT NULL")> _
    Public Property col_UDate() As Date
        Get
            Return Me._col_UDate
        End Get
        Set(value As Date)
            If (Me._col_UDate <> value) Then
                Me.SendPropertyChanging()
                Me._col_UDate = value
                Me.SendPropertyChanged("col_UDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CreatedByUserId", DbType:="Int")> _
    Public Property col_CreatedByUserId() As Nullable(Of Integer)
        Get
            Return Me._col_CreatedByUserId
        End Get
        Set(value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal: Nothing to Nothing is no change,
            ' while Nothing to 3 or 3 to Nothing is a change.
            If (_col_CreatedByUserId.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CreatedByUserId = value
                Me.SendPropertyChanged("col_CreatedByUserId")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Nullable(Of Integer))
            If (_col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SurveyTemplateID", DbType:="Int")> _
    Public Property col_SurveyTemplateID() As Nullable(Of Integer)
        Get
            Return Me._col_SurveyTemplateID
        End Get
        Set(value As Nullable(Of Integer))
            If (_col_SurveyTemplateID.Equals(value) = False) Then
                ' Once the survey-template reference is loaded or assigned, changing the raw key
                ' would leave it pointing at a different row than the reference, so the setter
                ' throws. Change the link through tbl_SurveyTemplate instead.
                If Me._tbl_SurveyTemplate.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_SurveyTemplateID = value
                Me.SendPropertyChanged("col_SurveyTemplateID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' One-to-many link from col_ID to each treatment-plan child's col_HospitaliseTemplateID. The
    ''' setter's Assign replaces the contents, so the attach and detach callbacks run for the items
    ''' added and removed.
    ''' </summary>
    <Association(Name:="tbl_HospitaliseTemplate_tbl_HospitaliseTreatmentPlanTemplate", Storage:="_tbl_HospitaliseTreatmentPlanTemplates", ThisKey:="col_ID", OtherKey:="col_HospitaliseTemplateID")> _
    Public Property tbl_HospitaliseTreatmentPlanTemplates() As EntitySet(Of tbl_HospitaliseTreatmentPlanTemplate)
        Get
            Return Me._tbl_HospitaliseTreatmentPlanTemplates
        End Get
        Set(value As EntitySet(Of tbl_HospitaliseTreatmentPlanTemplate))
            Me._tbl_HospitaliseTreatmentPlanTemplates.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_HospitaliseTemplate_tbl_HospitaliseMedicinePlanTemplate", Storage:="_tbl_HospitaliseMedicinePlanTemplates", ThisKey:="col_ID", OtherKey:="col_HospitaliseTemplateID")> _
    Public Property tbl_HospitaliseMedicinePlanTemplates() As EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)
        Get
            Return Me._tbl_HospitaliseMedicinePlanTemplates
        End Get
        Set(value As EntitySet(Of tbl_HospitaliseMedicinePlanTemplate))
            Me._tbl_HospitaliseMedicinePlanTemplates.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Foreign-key side of the survey-template link; the key is col_SurveyTemplateID, and the SET
    ''' NULL rule describes the database's action when the referenced template is deleted.
    ''' </summary>
    <Association(Name:="tbl_SurveyTemplate_tbl_HospitaliseTemplate", Storage:="_tbl_SurveyTemplate", ThisKey:="col_SurveyTemplateID", OtherKey:="col_ID", IsForeignKey:=True, DeleteRule:="SET NULL")> _
    Public Property tbl_SurveyTemplate() As tbl_SurveyTemplate
        Get
            Return Me._tbl_SurveyTemplate.Entity
        End Get
        Set(value As tbl_SurveyTemplate)
            Dim previousValue As tbl_SurveyTemplate = Me._tbl_SurveyTemplate.Entity
            ' The setter proceeds when the value differs, or when the reference was never loaded,
            ' so even a first assignment of Nothing is recorded.
            If ((Object.Equals(previousValue, value) = False) _
                            OrElse (Me._tbl_SurveyTemplate.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' Removes this row from the old template's collection before it joins the new one.
                ' Example: moving from template 3 to template 7 drops it from 3's list, adds it to
                ' 7's, and leaves the key at 7.
                If (previousValue IsNot Nothing) Then
                    Me._tbl_SurveyTemplate.Entity = Nothing
                    previousValue.tbl_HospitaliseTemplates.Remove(Me)
                End If
                Me._tbl_SurveyTemplate.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_HospitaliseTemplates.Add(Me)
                    ' The key is written to the field directly, because the col_SurveyTemplateID
                    ' setter would throw now that the reference holds a value. Only a
                    ' "tbl_SurveyTemplate" change is announced, not "col_SurveyTemplateID".
                    Me._col_SurveyTemplateID = value.col_ID
                Else
                    Me._col_SurveyTemplateID = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_SurveyTemplate")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the backing field VB generates for the event, and it is Nothing
        ' when no handler is attached.
        If (Not PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        ' The check skips allocating a PropertyChangedEventArgs when nobody listens.
        If (Not PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Called by the treatment-plan EntitySet when a child is added. It announces a pending change
    ''' on this template, then points the child back at it.
    ''' </summary>
    Private Sub attach_tbl_HospitaliseTreatmentPlanTemplates(entity As tbl_HospitaliseTreatmentPlanTemplate)
        Me.SendPropertyChanging()
        entity.tbl_HospitaliseTemplate = Me
    End Sub

    ''' <summary>
    ''' Called when a treatment-plan child leaves the collection; it clears the child's parent
    ''' reference so the child no longer points at this template.
    ''' </summary>
    Private Sub detach_tbl_HospitaliseTreatmentPlanTemplates(entity As tbl_HospitaliseTreatmentPlanTemplate)
        Me.SendPropertyChanging()
        entity.tbl_HospitaliseTemplate = Nothing
    End Sub

    ''' <summary>
    ''' Same attach rule as for treatment plans: a medicine-plan child added to the collection gets
    ''' this template as its parent.
    ''' </summary>
    Private Sub attach_tbl_HospitaliseMedicinePlanTemplates(entity As tbl_HospitaliseMedicinePlanTemplate)
        Me.SendPropertyChanging()
        entity.tbl_HospitaliseTemplate = Me
    End Sub

    ''' <summary>
    ''' A medicine-plan child removed from the collection has its parent reference cleared.
    ''' </summary>
    Private Sub detach_tbl_HospitaliseMedicinePlanTemplates(entity As tbl_HospitaliseMedicinePlanTemplate)
        Me.SendPropertyChanging()
        entity.tbl_HospitaliseTemplate = Nothing
    End Sub
End Class
