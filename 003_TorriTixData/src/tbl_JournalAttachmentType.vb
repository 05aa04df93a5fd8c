' Maps one row of dbo.tbl_JournalAttachmentType to a LINQ to SQL entity and adds display and
' validation logic on top of the mapped columns. Column properties keep private backing fields.
' Association properties keep EntityRef holders for four parent rows and EntitySet collections for
' six kinds of child rows. The parent setters and the collections' attach and detach callbacks
' keep both sides of each link, and the foreign key ID, in step. Each column and parent setter
' raises PropertyChanging before it writes and PropertyChanged after. On insert or update the data
' context calls OnValidate, which stamps the user, runs Validate and then calls
' ThrowExceptionOnValidationError.
Imports System.ComponentModel
Imports pvUtility
Imports Torritix.Security
Imports Torritix.AppConfig
Imports System.Linq
Imports Torritix.Common.Resources
Imports Torritix.Common.Bll
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_JournalAttachmentType")>
Partial Public Class tbl_JournalAttachmentType
    Inherits EntityBase
    Implements ILinqToSqlValidate, INotifyPropertyChanging, INotifyPropertyChanged


#Region "Properties"

    ''' <summary>
    ''' Returns the linked group's text in the enterprise language. FirstOrDefault runs over the
    ''' group's translation EntitySet in memory and picks the first row whose col_RefID equals the
    ''' group's col_ID and whose language code equals Settings.Enterprise.LanguageCode. Unlike
    ''' col_LocalizedName there is no fallback text, so a group with no row in that language yields
    ''' Nothing.
    ''' </summary>
    Public ReadOnly Property col_AttachmentGroup As String
        Get
            Dim lIIsType1 = tbl_GroupJournalHelp.tbl_GroupJournalHelpTranslations.FirstOrDefault(Function(s) s.col_RefID = tbl_GroupJournalHelp.col_ID _
                                                                                                                  AndAlso s.col_LanguageCode = Settings.Enterprise.LanguageCode)

            If lIIsType1 IsNot Nothing Then
                Return lIIsType1.col_Text
            Else
                Return Nothing
            End If
        End Get
    End Property


    ''' <summary>
    ''' Prefers the value that the Translations singleton's JournalAttachmentTypes lookup returns
    ''' for this col_ID. It falls back to the stored col_Text when that value is Nothing, empty or
    ''' whitespace only, so a lookup result of three spaces still returns col_Text.
    ''' </summary>
    Public ReadOnly Property col_LocalizedName As String
        Get
            Dim value = Translations.Instance.JournalAttachmentTypes.GetValue(col_ID)
            If Not String.IsNullOrWhiteSpace(value) Then
                Return value
            End If
            Return col_Text
        End Get
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Copies only the key and the untranslated col_Text, not col_LocalizedName, so callers that
    ''' show this to users get the stored text rather than the translated one.
    ''' </summary>
    Public Function AsJournalAttachmentTypeCompact() As JournalAttachmentTypeCompact
        Dim lReturn As New JournalAttachmentTypeCompact With {.Id = col_ID, .Text = col_Text}
        Return lReturn
    End Function

    ''' <summary>
    ''' Satisfies the EntityBase override by returning the primary key column.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Each failing rule adds an entry through the base class instead of throwing, so one call can
    ''' record several problems at once. ClearAllErrors runs before any rule.
    ''' </summary>
    Public Sub Validate() Implements ILinqToSqlValidate.Validate
        ClearAllErrors()

        ' The group is checked through the association property rather than the raw ID, and the
        ' error is keyed to the property name tbl_GroupJournalHelp.
        If(tbl_GroupJournalHelp Is Nothing) Then
            AddValidationError(ErrorsRes.JournalAttachmentGroupRequired, "tbl_GroupJournalHelp")
        End If

        ' Null or empty values skip these checks, so they only bound length. A 51 character form
        ' name adds one max-length error citing the limit 50, while a 50 character name passes.
        ' Each limit matches the NVarChar size in that column's mapping below.
        If Not String.IsNullOrEmpty(col_FrmName) AndAlso col_FrmName.Length > 50 Then AddMaxLengthValidationError("col_FrmName", 50, GlossaryRes.FormName)
        If Not String.IsNullOrEmpty(col_pvRef) AndAlso col_pvRef.Length > 200 Then AddMaxLengthValidationError("col_pvRef", 200, GlossaryRes.ReferenceValue)
        If Not String.IsNullOrEmpty(col_TableName) AndAlso col_TableName.Length > 50 Then AddMaxLengthValidationError("col_TableName", 50, GlossaryRes.TableName)
        If Not String.IsNullOrEmpty(col_Text) AndAlso col_Text.Length > 200 Then AddMaxLengthValidationError("col_Text", 200, GlossaryRes.Text)

    End Sub
#End Region
#Region "Standard Linq To SQL validation"
    ''' <summary>
    ''' Partial method of datacontext object (called in SubmitChanges when action is insert or update). 
    ''' </summary>
    ''' <param name="action">change action</param>
    ''' <remarks>Standard Linq To SQL validation</remarks>
    Private Sub OnValidate(ByVal action As Global.System.Data.Linq.ChangeAction)

        ' Only inserts and updates are stamped and checked; a delete passes straight through.
        ' col_UserID is overwritten with User.UserId before Validate runs, so any value a caller
        ' set there is replaced.
        If(action = Global.System.Data.Linq.ChangeAction.Insert) Or (action = Global.System.Data.Linq.ChangeAction.Update) Then
            col_UserID = User.UserId

            'Validate
            Validate()

            ' Must come after Validate so that it acts on the errors just recorded. An exception
            ' thrown here propagates out of SubmitChanges.
            ThrowExceptionOnValidationError()

        End If
    End Sub
#End Region

#Region "Mapping"
    ''' <summary>
    ''' One shared instance with an empty property name is raised for every PropertyChanging
    ''' notification. Listeners therefore learn that something is about to change, but not which
    ''' property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Primary key backing field, written only through col_ID's setter.
    ''' </summary>
    Private _col_ID As Integer

    ''' <summary>
    ''' Foreign key to the group. It is also written directly by the tbl_GroupJournalHelp setter,
    ''' which keeps it equal to that parent's col_ID.
    ''' </summary>
    Private _col_GroupJournalHelpID As Integer

    ''' <summary>
    ''' Stamped by OnValidate on each insert or update.
    ''' </summary>
    Private _col_UserID As Global.System.Nullable(Of Integer)

    ''' <summary>
    ''' Kept in step with _tbl_VarForm by the tbl_VarForm setter.
    ''' </summary>
    Private _col_VarFormID As Global.System.Nullable(Of Integer)

    Private _col_ReportLayoutID As Global.System.Nullable(Of Integer)

    Private _col_FrmName As String

    Private _col_pvRef As String

    Private _col_TableName As String

    Private _col_Text As String

    Private _col_AttachmentTemplateID As Global.System.Nullable(Of Integer)

    ''' <summary>
    ''' Child collections. The constructor creates each one with callbacks that set or clear the
    ''' child's back reference to this entity.
    ''' </summary>
    Private _tbl_JournalAttachments As Global.System.Data.Linq.EntitySet(Of tbl_JournalAttachment)

    Private _tbl_JournalAttachmentTypeReportDefinitions As Global.System.Data.Linq.EntitySet(Of tbl_JournalAttachmentTypeReportDefinition)

    Private _tbl_JournalAttachmentTypeTranslations As Global.System.Data.Linq.EntitySet(Of tbl_JournalAttachmentTypeTranslation)

    Private _tbl_JournalStructureAttachmentTypes As Global.System.Data.Linq.EntitySet(Of tbl_JournalStructureAttachmentType)

    Private _tbl_RadModalities As Global.System.Data.Linq.EntitySet(Of tbl_RadModality)

    Private _tbl_WebServiceComunicationLogs As Global.System.Data.Linq.EntitySet(Of tbl_WebServiceComunicationLog)

    ''' <summary>
    ''' Parent references. The ID fields above hold the same links as plain keys.
    ''' </summary>
    Private _tbl_GroupJournalHelp As Global.System.Data.Linq.EntityRef(Of tbl_GroupJournalHelp)

    Private _tbl_ReportLayout As Global.System.Data.Linq.EntityRef(Of tbl_ReportLayout)

    Private _tbl_VarForm As Global.System.Data.Linq.EntityRef(Of tbl_VarForm)

    Private _tbl_AttachmentTemplate As Global.System.Data.Linq.EntityRef(Of tbl_AttachmentTemplate)

    ''' <summary>
    ''' Creates each child collection with its attach and detach callbacks. Adding a row to one of
    ''' them then points that row back at this instance, and removing a row clears the link.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_JournalAttachments = New Global.System.Data.Linq.EntitySet(Of tbl_JournalAttachment)(AddressOf Me.attach_tbl_JournalAttachments, AddressOf Me.detach_tbl_JournalAttachments)
        Me._tbl_JournalAttachmentTypeReportDefinitions = New Global.System.Data.Linq.EntitySet(Of tbl_JournalAttachmentTypeReportDefinition)(AddressOf Me.attach_tbl_JournalAttachmentTypeReportDefinitions, AddressOf Me.detach_tbl_JournalAttachmentTypeReportDefinitions)
        Me._tbl_JournalAttachmentTypeTranslations = New Global.System.Data.Linq.EntitySet(Of tbl_JournalAttachmentTypeTranslation)(AddressOf Me.attach_tbl_JournalAttachmentTypeTranslations, AddressOf Me.detach_tbl_JournalAttachmentTypeTranslations)
        Me._tbl_JournalStructureAttachmentTypes = New Global.System.Data.Linq.EntitySet(Of tbl_JournalStructureAttachmentType)(AddressOf Me.attach_tbl_JournalStructureAttachmentTypes, AddressOf Me.detach_tbl_JournalStructureAttachmentTypes)
        Me._tbl_RadModalities = New Global.System.Data.Linq.EntitySet(Of tbl_RadModality)(AddressOf Me.attach_tbl_RadModalities, AddressOf Me.detach_tbl_RadModalities)
        Me._tbl_WebServiceComunicationLogs = New Global.System.Data.Linq.EntitySet(Of tbl_WebServiceComunicationLog)(AddressOf Me.attach_tbl_WebServiceComunicationLogs, AddressOf Me.detach_tbl_WebServiceComunicationLogs)
        ' EntityRef is a structure, so converting Nothing gives its default. No parent is loaded
        ' or assigned yet, which leaves the foreign key ID setters free to change.
        Me._tbl_GroupJournalHelp = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_GroupJournalHelp))
        Me._tbl_ReportLayout = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_ReportLayout))
        Me._tbl_VarForm = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_VarForm))
        Me._tbl_AttachmentTemplate = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_AttachmentTemplate))
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Comparing first means assigning the current value raises no events and marks nothing
            ' as changed.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_GroupJournalHelpID", DbType:="Int NOT NULL")>
    Public Property col_GroupJournalHelpID() As Integer
        Get
            Return Me._col_GroupJournalHelpID
        End Get
        Set(ByVal value As Integer)
            ' An unchanged value returns early, so re-assigning the same ID never reaches the
            ' guard below.
            If ((Me._col_GroupJournalHelpID = value) = False) Then
                ' Once a group has been loaded or assigned through tbl_GroupJournalHelp, the ID
                ' can't be changed directly, because the ID and the reference would then disagree.
                ' Set tbl_GroupJournalHelp instead; it updates this ID itself.
                If Me._tbl_GroupJournalHelp.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_GroupJournalHelpID = value
                Me.SendPropertyChanged("col_GroupJournalHelpID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            ' Nullable Equals treats two empty values as equal, so setting Nothing on an already
            ' empty ID raises no events.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_VarFormID", DbType:="Int")>
    Public Property col_VarFormID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_VarFormID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If (Me._col_VarFormID.Equals(value) = False) Then
                ' Same guard as col_GroupJournalHelpID. Once a form has been loaded or assigned,
                ' change tbl_VarForm instead of this ID.
                If Me._tbl_VarForm.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_VarFormID = value
                Me.SendPropertyChanged("col_VarFormID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReportLayoutID", DbType:="Int")>
    Public Property col_ReportLayoutID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_ReportLayoutID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If (Me._col_ReportLayoutID.Equals(value) = False) Then
                ' Same guard. Once a layout is loaded or assigned, this ID follows
                ' tbl_ReportLayout and can't be set on its own.
                If Me._tbl_ReportLayout.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ReportLayoutID = value
                Me.SendPropertyChanged("col_ReportLayoutID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_FrmName", DbType:="NVarChar(50)")>
    Public Property col_FrmName() As String
        Get
            Return Me._col_FrmName
        End Get
        Set(ByVal value As String)
            ' String.Equals returns True for two Nothing values but False for Nothing against an
            ' empty string, so switching between those two raises change events.
            If (String.Equals(Me._col_FrmName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_FrmName = value
                Me.SendPropertyChanged("col_FrmName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mapped as NOT NULL with at most 200 characters; Validate enforces the 200 limit.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_pvRef", DbType:="NVarChar(200) NOT NULL", CanBeNull:=False)>
    Public Property col_pvRef() As String
        Get
            Return Me._col_pvRef
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_pvRef, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_pvRef = value
                Me.SendPropertyChanged("col_pvRef")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mapped as nullable NVarChar(50); Validate checks the same 50 character limit.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TableName", DbType:="NVarChar(50)")>
    Public Property col_TableName() As String
        Get
            Return Me._col_TableName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_TableName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TableName = value
                Me.SendPropertyChanged("col_TableName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raw, untranslated name. col_LocalizedName falls back to it, and
    ''' AsJournalAttachmentTypeCompact copies it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Text", DbType:="NVarChar(200) NOT NULL", CanBeNull:=False)>
    Public Property col_Text() As String
        Get
            Return Me._col_Text
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Text, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Text = value
                Me.SendPropertyChanged("col_Text")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AttachmentTemplateID", DbType:="Int")>
    Public Property col_AttachmentTemplateID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_AttachmentTemplateID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If (Me._col_AttachmentTemplateID.Equals(value) = False) Then
                ' Same guard. While a template is loaded or assigned, change
                ' tbl_AttachmentTemplate rather than this ID.
                If Me._tbl_AttachmentTemplate.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AttachmentTemplateID = value
                Me.SendPropertyChanged("col_AttachmentTemplateID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds the rows whose col_JournalAttachmentTypeID equals this col_ID. The setter keeps the
    ''' same EntitySet instance, with its callbacks, and calls Assign to replace only its contents.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalAttachmentType_tbl_JournalAttachment", Storage:="_tbl_JournalAttachments", ThisKey:="col_ID", OtherKey:="col_JournalAttachmentTypeID")>
    Public Property tbl_JournalAttachments() As Global.System.Data.Linq.EntitySet(Of tbl_JournalAttachment)
        Get
            Return Me._tbl_JournalAttachments
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_JournalAttachment))
            Me._tbl_JournalAttachments.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalAttachmentType_tbl_JournalAttachmentTypeReportDefinition", Storage:="_tbl_JournalAttachmentTypeReportDefinitions", ThisKey:="col_ID", OtherKey:="col_JournalAttachmentTypeId")>
    Public Property tbl_JournalAttachmentTypeReportDefinitions() As Global.System.Data.Linq.EntitySet(Of tbl_JournalAttachmentTypeReportDefinition)
        Get
            Return Me._tbl_JournalAttachmentTypeReportDefinitions
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_JournalAttachmentTypeReportDefinition))
            Me._tbl_JournalAttachmentTypeReportDefinitions.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Matches on the translation row's col_refID column against this col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalAttachmentType_tbl_JournalAttachmentTypeTranslation", Storage:="_tbl_JournalAttachmentTypeTranslations", ThisKey:="col_ID", OtherKey:="col_refID")>
    Public Property tbl_JournalAttachmentTypeTranslations() As Global.System.Data.Linq.EntitySet(Of tbl_JournalAttachmentTypeTranslation)
        Get
            Return Me._tbl_JournalAttachmentTypeTranslations
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_JournalAttachmentTypeTranslation))
            Me._tbl_JournalAttachmentTypeTranslations.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalAttachmentType_tbl_JournalStructureAttachmentType", Storage:="_tbl_JournalStructureAttachmentTypes", ThisKey:="col_ID", OtherKey:="col_JournalAttachmentTypeId")>
    Public Property tbl_JournalStructureAttachmentTypes() As Global.System.Data.Linq.EntitySet(Of tbl_JournalStructureAttachmentType)
        Get
            Return Me._tbl_JournalStructureAttachmentTypes
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_JournalStructureAttachmentType))
            Me._tbl_JournalStructureAttachmentTypes.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Holds the modality rows that point here through col_JournalAttachmentTypeID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalAttachmentType_tbl_RadModality", Storage:="_tbl_RadModalities", ThisKey:="col_ID", OtherKey:="col_JournalAttachmentTypeID")>
    Public Property tbl_RadModalities() As Global.System.Data.Linq.EntitySet(Of tbl_RadModality)
        Get
            Return Me._tbl_RadModalities
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_RadModality))
            Me._tbl_RadModalities.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalAttachmentType_tbl_WebServiceComunicationLog", Storage:="_tbl_WebServiceComunicationLogs", ThisKey:="col_ID", OtherKey:="col_JournalAttachmentTypeID")>
    Public Property tbl_WebServiceComunicationLogs() As Global.System.Data.Linq.EntitySet(Of tbl_WebServiceComunicationLog)
        Get
            Return Me._tbl_WebServiceComunicationLogs
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_WebServiceComunicationLog))
            Me._tbl_WebServiceComunicationLogs.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Parent group. Its setter also writes the backing ID field and keeps the group's
    ''' tbl_JournalAttachmentTypes collection containing this entity.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_GroupJournalHelp_tbl_JournalAttachmentType", Storage:="_tbl_GroupJournalHelp", ThisKey:="col_GroupJournalHelpID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_GroupJournalHelp() As tbl_GroupJournalHelp
        Get
            Return Me._tbl_GroupJournalHelp.Entity
        End Get
        Set(ByVal value As tbl_GroupJournalHelp)
            Dim previousValue As tbl_GroupJournalHelp = Me._tbl_GroupJournalHelp.Entity
            ' The second condition lets the very first assignment go through even when it equals
            ' the current, unloaded value. This marks the reference as assigned, and from then on
            ' the ID setter refuses direct changes.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_GroupJournalHelp.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The reference is cleared before the old group's collection drops this
                    ' entity. A callback from that collection that sets this property back to
                    ' Nothing then finds nothing to change, and the setter does not recurse.
                    Me._tbl_GroupJournalHelp.Entity = Nothing
                    previousValue.tbl_JournalAttachmentTypes.Remove(Me)
                End If
                Me._tbl_GroupJournalHelp.Entity = value
                If ((value Is Nothing) = False) Then
                    ' Adding to the new group's collection keeps the other side of the link in
                    ' step.
                    value.tbl_JournalAttachmentTypes.Add(Me)
                    ' Writes the backing field rather than col_GroupJournalHelpID, because that
                    ' setter would throw now that the reference has an assigned value.
                    Me._col_GroupJournalHelpID = value.col_ID
                Else
                    ' The key is a non-nullable Integer, so clearing the group stores 0 rather
                    ' than an empty value. Validate reports the missing group through the
                    ' association check.
                    Me._col_GroupJournalHelpID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_GroupJournalHelp")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ReportLayout_tbl_JournalAttachmentType", Storage:="_tbl_ReportLayout", ThisKey:="col_ReportLayoutID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ReportLayout() As tbl_ReportLayout
        Get
            Return Me._tbl_ReportLayout.Entity
        End Get
        Set(ByVal value As tbl_ReportLayout)
            ' Same pattern as tbl_GroupJournalHelp, but the key is nullable.
            Dim previousValue As tbl_ReportLayout = Me._tbl_ReportLayout.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_ReportLayout.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_ReportLayout.Entity = Nothing
                    previousValue.tbl_JournalAttachmentTypes.Remove(Me)
                End If
                Me._tbl_ReportLayout.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_JournalAttachmentTypes.Add(Me)
                    ' Wraps the layout's col_ID in a Nullable. For a layout whose col_ID is 7,
                    ' col_ReportLayoutID becomes 7.
                    Me._col_ReportLayoutID = New Global.System.Nullable(Of Integer)(value.col_ID)
                Else
                    ' Clearing the layout leaves the key empty (Nothing) rather than 0, unlike the
                    ' group key.
                    Me._col_ReportLayoutID = New Global.System.Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_ReportLayout")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_VarForm_tbl_JournalAttachmentType", Storage:="_tbl_VarForm", ThisKey:="col_VarFormID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_VarForm() As tbl_VarForm
        Get
            Return Me._tbl_VarForm.Entity
        End Get
        Set(ByVal value As tbl_VarForm)
            ' Same sequence: clear the old form's link, assign the new one, then copy its col_ID
            ' into the nullable key.
            Dim previousValue As tbl_VarForm = Me._tbl_VarForm.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_VarForm.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_VarForm.Entity = Nothing
                    previousValue.tbl_JournalAttachmentTypes.Remove(Me)
                End If
                Me._tbl_VarForm.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_JournalAttachmentTypes.Add(Me)
                    Me._col_VarFormID = New Global.System.Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_VarFormID = New Global.System.Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_VarForm")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as the other parents. Clearing the template leaves col_AttachmentTemplateID
    ''' empty.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AttachmentTemplate_tbl_JournalAttachmentType", Storage:="_tbl_AttachmentTemplate", ThisKey:="col_AttachmentTemplateID", OtherKey:="col_ID", IsForeignKey:=True, DeleteRule:="CASCADE")>
    Public Property tbl_AttachmentTemplate() As tbl_AttachmentTemplate
        Get
            Return Me._tbl_AttachmentTemplate.Entity
        End Get
        Set(ByVal value As tbl_AttachmentTemplate)
            ' Captured before any change so the old template's collection can still be told to
            ' drop this entity.
            Dim previousValue As tbl_AttachmentTemplate = Me._tbl_AttachmentTemplate.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_AttachmentTemplate.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_AttachmentTemplate.Entity = Nothing
                    previousValue.tbl_JournalAttachmentTypes.Remove(Me)
                End If
                Me._tbl_AttachmentTemplate.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_JournalAttachmentTypes.Add(Me)
                    Me._col_AttachmentTemplateID = New Global.System.Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_AttachmentTemplateID = New Global.System.Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_AttachmentTemplate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raised by SendPropertyChanging before each write.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Raised by SendPropertyChanged after each write, with the name of the changed property.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised before a value is written, so a listener can capture the entity's state first.
    ''' PropertyChangingEvent is the event's backing delegate, and nothing is raised when it has no
    ''' handler.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds a fresh PropertyChangedEventArgs for each call, carrying the name passed in, and
    ''' raises it only when a handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' The EntitySet calls this when a row is added to tbl_JournalAttachments. It signals a pending
    ''' change on this entity, then sets the row's parent reference to this instance.
    ''' </summary>
    Private Sub attach_tbl_JournalAttachments(ByVal entity As tbl_JournalAttachment)
        Me.SendPropertyChanging()
        entity.tbl_JournalAttachmentType = Me
    End Sub

    ''' <summary>
    ''' The EntitySet calls this when a row is removed. It signals a change, then clears the row's
    ''' parent reference.
    ''' </summary>
    Private Sub detach_tbl_JournalAttachments(ByVal entity As tbl_JournalAttachment)
        Me.SendPropertyChanging()
        entity.tbl_JournalAttachmentType = Nothing
    End Sub

    ''' <summary>
    ''' Same attach step for report definition rows.
    ''' </summary>
    Private Sub attach_tbl_JournalAttachmentTypeReportDefinitions(ByVal entity As tbl_JournalAttachmentTypeReportDefinition)
        Me.SendPropertyChanging()
        entity.tbl_JournalAttachmentType = Me
    End Sub

    ''' <summary>
    ''' Same detach step for report definition rows.
    ''' </summary>
    Private Sub detach_tbl_JournalAttachmentTypeReportDefinitions(ByVal entity As tbl_JournalAttachmentTypeReportDefinition)
        Me.SendPropertyChanging()
        entity.tbl_JournalAttachmentType = Nothing
    End Sub

    ''' <summary>
    ''' Links an added translation row back to this type.
    ''' </summary>
    Private Sub attach_tbl_JournalAttachmentTypeTranslations(ByVal entity As tbl_JournalAttachmentTypeTranslation)
        Me.SendPropertyChanging()
        entity.tbl_JournalAttachmentType = Me
    End Sub

    ''' <summary>
    ''' Unlinks a removed translation row.
    ''' </summary>
    Private Sub detach_tbl_JournalAttachmentTypeTranslations(ByVal entity As tbl_JournalAttachmentTypeTranslation)
        Me.SendPropertyChanging()
        entity.tbl_JournalAttachmentType = Nothing
    End Sub

    ''' <summary>
    ''' Links an added journal structure row back to this type.
    ''' </summary>
    Private Sub attach_tbl_JournalStructureAttachmentTypes(ByVal entity As tbl_JournalStructureAttachmentType)
        Me.SendPropertyChanging()
        entity.tbl_JournalAttachmentType = Me
    End Sub

    ''' <summary>
    ''' Unlinks a removed journal structure row.
    ''' </summary>
    Private Sub detach_tbl_JournalStructureAttachmentTypes(ByVal entity As tbl_JournalStructureAttachmentType)
        Me.SendPropertyChanging()
        entity.tbl_JournalAttachmentType = Nothing
    End Sub

    ''' <summary>
    ''' Links an added modality row back to this type.
    ''' </summary>
    Private Sub attach_tbl_RadModalities(ByVal entity As tbl_RadModality)
        Me.SendPropertyChanging()
        entity.tbl_JournalAttachmentType = Me
    End Sub

    ''' <summary>
    ''' Unlinks a removed modality row.
    ''' </summary>
    Private Sub detach_tbl_RadModalities(ByVal entity As tbl_RadModality)
        Me.SendPropertyChanging()
        entity.tbl_JournalAttachmentType = Nothing
    End Sub

    ''' <summary>
    ''' Links an added communication log row back to this type.
    ''' </summary>
    Private Sub attach_tbl_WebServiceComunicationLogs(ByVal entity As tbl_WebServiceComunicationLog)
        Me.SendPropertyChanging()
        entity.tbl_JournalAttachmentType = Me
    End Sub

    ''' <summary>
    ''' Unlinks a removed communication log row by clearing its parent reference.
    ''' </summary>
    Private Sub detach_tbl_WebServiceComunicationLogs(ByVal entity As tbl_WebServiceComunicationLog)
        Me.SendPropertyChanging()
        entity.tbl_JournalAttachmentType = Nothing
    End Sub
#End Region
End Class
