' Maps one row of the enum value table to a LINQ to SQL entity: four scalar columns keyed by
' col_ID, plus one EntitySet for each foreign-key column in another table that refers to this ID.
' Column setters raise PropertyChanging before a change and PropertyChanged after it, and
' association callbacks raise PropertyChanging, which is how a DataContext follows edits. The
' constructor must create every EntitySet with its attach/detach pair before any set is used.
' Those callbacks keep each child's back reference in step with the set it joins or leaves.
' col_LocalizedValue takes its display text from a shared translation cache, not from the loaded
' translation set, and tries the configured language before falling back to the "no" code.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports Torritix.Business.Rules

''' <summary>
''' LINQ to SQL maps this class to the table named here. Only members with a Column or Association
''' attribute are loaded or saved, so col_LocalizedValue and GetID never reach the database and
''' exist only on the object.
''' </summary>
<Table(Name:="dbo.tbl_EnumValue")>
Public Class tbl_EnumValue
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging notification,
    ''' so no allocation happens per change. Listeners learn only that the object is about to
    ''' change, not which member. It can be shared by all instances because it carries no per-object
    ''' state.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Backing field for the key column. The Column attribute names this field as Storage, so LINQ
    ''' to SQL writes rows read from the database straight into it and loading raises no change
    ''' events. Only code that goes through the col_ID setter raises them.
    ''' </summary>
    Private _col_ID As Integer
    ''' <summary>
    ''' Nothing here stands for NULL in the database. The Int column allows NULL, unlike col_ID.
    ''' </summary>
    Private _col_UserID As Nullable(Of Integer)
    ''' <summary>
    ''' The mapping declares NVarChar(50), but nothing in this class checks the length, so any limit
    ''' is enforced only by the database.
    ''' </summary>
    Private _col_EnumType As String
    ''' <summary>
    ''' Nullable DateTime column; Nothing maps to NULL.
    ''' </summary>
    Private _col_RDate As Nullable(Of Date)
    ''' <summary>
    ''' Each EntitySet field below collects the rows of one foreign-key column that refers to
    ''' col_ID. The constructor creates each instance once, and nothing replaces it afterwards,
    ''' because the public setters only copy items into it. So the attach and detach callbacks bound
    ''' at construction stay in force for the object's lifetime.
    ''' </summary>
    Private _tbl_Dietings As EntitySet(Of tbl_Dieting)
    ''' <summary>
    ''' A numeric suffix marks a second foreign key from the same child table. tbl_Dietings follows
    ''' col_ReductionLevelEnumID and this set follows col_ActivityLevelEnumID, so one dieting row
    ''' can appear in both sets when both of its columns hold this ID.
    ''' </summary>
    Private _tbl_Dietings1 As EntitySet(Of tbl_Dieting)
    Private _tbl_EnumValueTranslations As EntitySet(Of tbl_EnumValueTranslation)
    Private _tbl_JournalStructureAttachmentTypes As EntitySet(Of tbl_JournalStructureAttachmentType)
    Private _tbl_JournalStructureNodes As EntitySet(Of tbl_JournalStructureNode)
    Private _tbl_JournalStructureNodes1 As EntitySet(Of tbl_JournalStructureNode)
    Private _tbl_LabAnalysisReferenceValues As EntitySet(Of tbl_LabAnalysisReferenceValue)
    Private _tbl_LabOrders As EntitySet(Of tbl_LabOrder)
    Private _tbl_LabOrderSubs As EntitySet(Of tbl_LabOrderSub)
    Private _tbl_LabResults As EntitySet(Of tbl_LabResult)
    Private _tbl_LabResultSubs As EntitySet(Of tbl_LabResultSub)
    Private _tbl_LabResultSubs1 As EntitySet(Of tbl_LabResultSub)
    Private _tbl_RTFDocumentMetaDatas As EntitySet(Of tbl_RTFDocumentMetaData)
    Private _tbl_TaskNotifications As EntitySet(Of tbl_TaskNotification)
    Private _tbl_LabResultSubWs As EntitySet(Of tbl_LabResultSubW)
    Private _tbl_LabResultSubWs1 As EntitySet(Of tbl_LabResultSubW)
    Private _tbl_LabOrderWs As EntitySet(Of tbl_LabOrderW)
    Private _tbl_LabResultWs As EntitySet(Of tbl_LabResultW)
    ''' <summary>
    ''' There are five sets over tbl_CollectionJournalMedicine, one for each foreign-key column. The
    ''' suffix (none, then 1 to 4) decides which back reference the callbacks write on the child:
    ''' tbl_EnumValue, tbl_EnumValue1 and so on up to tbl_EnumValue4.
    ''' </summary>
    Private _tbl_CollectionJournalMedicines As EntitySet(Of tbl_CollectionJournalMedicine)
    Private _tbl_CollectionJournalMedicines1 As EntitySet(Of tbl_CollectionJournalMedicine)
    Private _tbl_CollectionJournalMedicines2 As EntitySet(Of tbl_CollectionJournalMedicine)
    Private _tbl_CollectionJournalMedicines3 As EntitySet(Of tbl_CollectionJournalMedicine)
    Private _tbl_CollectionJournalMedicines4 As EntitySet(Of tbl_CollectionJournalMedicine)
    Private _tbl_LabOrderSubWs As EntitySet(Of tbl_LabOrderSubW)
    ''' <summary>
    ''' Eight sets over tbl_JournalMedicine follow the same suffix rule, from no suffix through 7.
    ''' Each is bound to a different column in its Association attribute further down.
    ''' </summary>
    Private _tbl_JournalMedicines As EntitySet(Of tbl_JournalMedicine)
    Private _tbl_JournalMedicines1 As EntitySet(Of tbl_JournalMedicine)
    Private _tbl_JournalMedicines2 As EntitySet(Of tbl_JournalMedicine)
    Private _tbl_JournalMedicines3 As EntitySet(Of tbl_JournalMedicine)
    Private _tbl_JournalMedicines4 As EntitySet(Of tbl_JournalMedicine)
    Private _tbl_JournalMedicines5 As EntitySet(Of tbl_JournalMedicine)
    Private _tbl_JournalMedicines6 As EntitySet(Of tbl_JournalMedicine)
    Private _tbl_JournalMedicines7 As EntitySet(Of tbl_JournalMedicine)
    ''' <summary>
    ''' Three sets over tbl_Reminder. They are keyed in order on the collection journal type,
    ''' communication type and status columns.
    ''' </summary>
    Private _tbl_Reminders As EntitySet(Of tbl_Reminder)
    Private _tbl_Reminders1 As EntitySet(Of tbl_Reminder)
    Private _tbl_Reminders2 As EntitySet(Of tbl_Reminder)

    ''' <summary>
    ''' Hands the primary key to callers that only know the EntityBase type. It reads through
    ''' col_ID, so a new object that has not been given a key returns 0, the Integer default.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function


    ''' <summary>
    ''' Display text for this value in the configured language. It is computed on every read by
    ''' querying DataCache instead of tbl_EnumValueTranslations. So it works on objects whose
    ''' translation set was never loaded and always reflects what the cache holds at that moment.
    ''' Nothing is stored on this object.
    ''' </summary>
    Public ReadOnly Property col_LocalizedValue As String
        Get
            ' Picks the translation whose col_RefEnumValueID equals this key and whose lowercased
            ' language code equals the configured code. Only the stored side is lowercased, so the
            ' setting must already be lower case to match: "de" matches stored "DE" or "de", but
            ' "DE" matches neither. SingleOrDefault gives Nothing when no row matches and throws
            ' when two rows for this value share the same lowercased code.
            Dim obj = (From t As tbl_EnumValueTranslation In DataCache.GetEnumTranslations() Where t.col_RefEnumValueID = col_ID AndAlso t.col_Languagecode.ToLower = Torritix.AppConfig.Settings.Enterprise.LanguageCode).SingleOrDefault

            ' If no translation exists in the configured language, the lookup is repeated with the
            ' fixed code. The two queries scan the cache separately, so a value without a
            ' configured-language row costs two passes.
            If obj Is Nothing Then
                ' Fallback to the "no" translation, matched on the lowercased stored code, so "NO"
                ' and "No" also match. Example: rows (12, "NO", "Hund") and (12, "en", "Dog") with
                ' the setting "de" give "Hund". With no "no" row for this value the result is
                ' Nothing. More than one makes SingleOrDefault throw.
                Dim fallback = (From t As tbl_EnumValueTranslation In DataCache.GetEnumTranslations() Where t.col_RefEnumValueID = col_ID AndAlso t.col_Languagecode.ToLower = "no").SingleOrDefault
                ' With no row in either language, callers get Nothing rather than an empty string.
                ' Code that binds or concatenates the result must allow for that.
                If fallback Is Nothing Then
                    Return Nothing
                End If
                Return fallback.col_EnumText
            Else
                ' The configured-language row wins even when a fallback row also exists. Its text
                ' is returned as stored, with no check for an empty value.
                Return obj.col_EnumText
            End If

        End Get
    End Property

    ''' <summary>
    ''' Creates an unattached entity with an empty set for every association. The order of the
    ''' EntitySet lines does not matter. Each one must exist before LINQ to SQL or any caller
    ''' touches the matching property, because the getters return the field without a null check.
    ''' </summary>
    Public Sub New()
        ' Runs the EntityBase constructor before any field here is set up.
        MyBase.New()
        ' Each EntitySet receives two delegates: the first runs when an entity is added to the
        ' set, the second when one is removed. They let the collection side of a relation keep the
        ' child's reference side consistent. Passing the wrong pair, for instance the Dietings1
        ' callbacks to this set, would make additions write the wrong back reference on the child.
        Me._tbl_Dietings = New EntitySet(Of tbl_Dieting)(AddressOf Me.attach_tbl_Dietings, AddressOf Me.detach_tbl_Dietings)
        Me._tbl_Dietings1 = New EntitySet(Of tbl_Dieting)(AddressOf Me.attach_tbl_Dietings1, AddressOf Me.detach_tbl_Dietings1)
        ' The set filled through this relation is separate from the DataCache list that
        ' col_LocalizedValue reads. Adding a translation here does not change what that property
        ' returns until the cache also contains it.
        Me._tbl_EnumValueTranslations = New EntitySet(Of tbl_EnumValueTranslation)(AddressOf Me.attach_tbl_EnumValueTranslations, AddressOf Me.detach_tbl_EnumValueTranslations)
        Me._tbl_JournalStructureAttachmentTypes = New EntitySet(Of tbl_JournalStructureAttachmentType)(AddressOf Me.attach_tbl_JournalStructureAttachmentTypes, AddressOf Me.detach_tbl_JournalStructureAttachmentTypes)
        Me._tbl_JournalStructureNodes = New EntitySet(Of tbl_JournalStructureNode)(AddressOf Me.attach_tbl_JournalStructureNodes, AddressOf Me.detach_tbl_JournalStructureNodes)
        Me._tbl_JournalStructureNodes1 = New EntitySet(Of tbl_JournalStructureNode)(AddressOf Me.attach_tbl_JournalStructureNodes1, AddressOf Me.detach_tbl_JournalStructureNodes1)
        Me._tbl_LabAnalysisReferenceValues = New EntitySet(Of tbl_LabAnalysisReferenceValue)(AddressOf Me.attach_tbl_LabAnalysisReferenceValues, AddressOf Me.detach_tbl_LabAnalysisReferenceValues)
        Me._tbl_LabOrders = New EntitySet(Of tbl_LabOrder)(AddressOf Me.attach_tbl_LabOrders, AddressOf Me.detach_tbl_LabOrders)
        Me._tbl_LabOrderSubs = New EntitySet(Of tbl_LabOrderSub)(AddressOf Me.attach_tbl_LabOrderSubs, AddressOf Me.detach_tbl_LabOrderSubs)
        Me._tbl_LabResults = New EntitySet(Of tbl_LabResult)(AddressOf Me.attach_tbl_LabResults, AddressOf Me.detach_tbl_LabResults)
        Me._tbl_LabResultSubs = New EntitySet(Of tbl_LabResultSub)(AddressOf Me.attach_tbl_LabResultSubs, AddressOf Me.detach_tbl_LabResultSubs)
        Me._tbl_LabResultSubs1 = New EntitySet(Of tbl_LabResultSub)(AddressOf Me.attach_tbl_LabResultSubs1, AddressOf Me.detach_tbl_LabResultSubs1)
        Me._tbl_RTFDocumentMetaDatas = New EntitySet(Of tbl_RTFDocumentMetaData)(AddressOf Me.attach_tbl_RTFDocumentMetaDatas, AddressOf Me.detach_tbl_RTFDocumentMetaDatas)
        Me._tbl_TaskNotifications = New EntitySet(Of tbl_TaskNotification)(AddressOf Me.attach_tbl_TaskNotifications, AddressOf Me.detach_tbl_TaskNotifications)
        Me._tbl_LabResultSubWs = New EntitySet(Of tbl_LabResultSubW)(AddressOf Me.attach_tbl_LabResultSubWs, AddressOf Me.detach_tbl_LabResultSubWs)
        Me._tbl_LabResultSubWs1 = New EntitySet(Of tbl_LabResultSubW)(AddressOf Me.attach_tbl_LabResultSubWs1, AddressOf Me.detach_tbl_LabResultSubWs1)
        Me._tbl_LabOrderWs = New EntitySet(Of tbl_LabOrderW)(AddressOf Me.attach_tbl_LabOrderWs, AddressOf Me.detach_tbl_LabOrderWs)
        Me._tbl_LabResultWs = New EntitySet(Of tbl_LabResultW)(AddressOf Me.attach_tbl_LabResultWs, AddressOf Me.detach_tbl_LabResultWs)
        ' The five CollectionJournalMedicine sets get suffix-matched callbacks, so set N only ever
        ' touches the child's tbl_EnumValueN, with no suffix for the first.
        Me._tbl_CollectionJournalMedicines = New EntitySet(Of tbl_CollectionJournalMedicine)(AddressOf Me.attach_tbl_CollectionJournalMedicines, AddressOf Me.detach_tbl_CollectionJournalMedicines)
        Me._tbl_CollectionJournalMedicines1 = New EntitySet(Of tbl_CollectionJournalMedicine)(AddressOf Me.attach_tbl_CollectionJournalMedicines1, AddressOf Me.detach_tbl_CollectionJournalMedicines1)
        Me._tbl_CollectionJournalMedicines2 = New EntitySet(Of tbl_CollectionJournalMedicine)(AddressOf Me.attach_tbl_CollectionJournalMedicines2, AddressOf Me.detach_tbl_CollectionJournalMedicines2)
        Me._tbl_CollectionJournalMedicines3 = New EntitySet(Of tbl_CollectionJournalMedicine)(AddressOf Me.attach_tbl_CollectionJournalMedicines3, AddressOf Me.detach_tbl_CollectionJournalMedicines3)
        Me._tbl_CollectionJournalMedicines4 = New EntitySet(Of tbl_CollectionJournalMedicine)(AddressOf Me.attach_tbl_CollectionJournalMedicines4, AddressOf Me.detach_tbl_CollectionJournalMedicines4)
        Me._tbl_LabOrderSubWs = New EntitySet(Of tbl_LabOrderSubW)(AddressOf Me.attach_tbl_LabOrderSubWs, AddressOf Me.detach_tbl_LabOrderSubWs)
        ' The eight JournalMedicine sets are wired the same way, with the suffix of each set equal
        ' to the suffix of its callback pair.
        Me._tbl_JournalMedicines = New EntitySet(Of tbl_JournalMedicine)(AddressOf Me.attach_tbl_JournalMedicines, AddressOf Me.detach_tbl_JournalMedicines)
        Me._tbl_JournalMedicines1 = New EntitySet(Of tbl_JournalMedicine)(AddressOf Me.attach_tbl_JournalMedicines1, AddressOf Me.detach_tbl_JournalMedicines1)
        Me._tbl_JournalMedicines2 = New EntitySet(Of tbl_JournalMedicine)(AddressOf Me.attach_tbl_JournalMedicines2, AddressOf Me.detach_tbl_JournalMedicines2)
        Me._tbl_JournalMedicines3 = New EntitySet(Of tbl_JournalMedicine)(AddressOf Me.attach_tbl_JournalMedicines3, AddressOf Me.detach_tbl_JournalMedicines3)
        Me._tbl_JournalMedicines4 = New EntitySet(Of tbl_JournalMedicine)(AddressOf Me.attach_tbl_JournalMedicines4, AddressOf Me.detach_tbl_JournalMedicines4)
        Me._tbl_JournalMedicines5 = New EntitySet(Of tbl_JournalMedicine)(AddressOf Me.attach_tbl_JournalMedicines5, AddressOf Me.detach_tbl_JournalMedicines5)
        Me._tbl_JournalMedicines6 = New EntitySet(Of tbl_JournalMedicine)(AddressOf Me.attach_tbl_JournalMedicines6, AddressOf Me.detach_tbl_JournalMedicines6)
        Me._tbl_JournalMedicines7 = New EntitySet(Of tbl_JournalMedicine)(AddressOf Me.attach_tbl_JournalMedicines7, AddressOf Me.detach_tbl_JournalMedicines7)
        Me._tbl_Reminders = New EntitySet(Of tbl_Reminder)(AddressOf Me.attach_tbl_Reminders, AddressOf Me.detach_tbl_Reminders)
        Me._tbl_Reminders1 = New EntitySet(Of tbl_Reminder)(AddressOf Me.attach_tbl_Reminders1, AddressOf Me.detach_tbl_Reminders1)
        Me._tbl_Reminders2 = New EntitySet(Of tbl_Reminder)(AddressOf Me.attach_tbl_Reminders2, AddressOf Me.detach_tbl_Reminders2)
    End Sub

    ''' <summary>
    ''' Primary key, mapped as a non-nullable Int. It is not marked as generated by the database, so
    ''' whatever value is held here at insert time is the one written. A new object left at 0 is
    ''' inserted with key 0.
    ''' </summary>
    <Column(Storage:="_col_ID", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Setting the same key again does nothing: no events fire, so the change tracker sees
            ' no modification. The form (a = b) = False is, for Integer, a plain not-equal test.
            If ((Me._col_ID = value) = False) Then
                ' PropertyChanging is raised before the field changes so that a listening
                ' DataContext can record the original value. Raising it after the assignment would
                ' lose the old value. PropertyChanged follows once the new value is in place.
                Me.SendPropertyChanging()
                Me._col_ID = value
                ' Only the property name travels with the event, so listeners must read the
                ' property to get the new value.
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable column holding a user ID. This class declares no Association for it, so here it is
    ''' a plain value.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable(Of Integer).Equals treats two empty values as equal and an empty value as
            ' different from any number. Nothing to Nothing fires no events, Nothing to 5 or 5 to
            ' Nothing fires both, and 5 to 5 fires none.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_EnumType", DbType:="NVarChar(50)")>
    Public Property col_EnumType() As String
        Get
            Return Me._col_EnumType
        End Get
        Set(ByVal value As String)
            ' String.Equals compares ordinally and is case-sensitive, and Nothing differs from an
            ' empty string. So changing "Unit" to "unit", or Nothing to "", counts as a change and
            ' raises both events.
            If (String.Equals(Me._col_EnumType, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_EnumType = value
                Me.SendPropertyChanged("col_EnumType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mapped to the SQL DateTime type. Values outside that type's range are not checked here, so
    ''' they fail only when saved.
    ''' </summary>
    <Column(Storage:="_col_RDate", DbType:="DateTime")>
    Public Property col_RDate() As Nullable(Of Date)
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            ' Same equality rule as col_UserID. Nothing equals only Nothing, and two dates must
            ' match to the tick for the assignment to be skipped.
            If (Me._col_RDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Rows come from tbl_Dieting where col_ReductionLevelEnumID equals this col_ID. For an enum
    ''' value with col_ID 12, every dieting row whose reduction level column holds 12 belongs in
    ''' this set. LINQ to SQL pairs this Name with the same-named association on the child class to
    ''' treat both ends as one relation, so both names must stay identical.
    ''' </summary>
    <Association(Name:="tbl_EnumValue_tbl_Dieting", Storage:="_tbl_Dietings", ThisKey:="col_ID", OtherKey:="col_ReductionLevelEnumID")>
    Public Property tbl_Dietings() As EntitySet(Of tbl_Dieting)
        Get
            Return Me._tbl_Dietings
        End Get
        Set(ByVal value As EntitySet(Of tbl_Dieting))
            ' Assign copies the items of the given collection into the existing set instead of
            ' replacing the field. So the field keeps the callbacks bound to it at construction.
            Me._tbl_Dietings.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Second relation to the same child table: the rows whose col_ActivityLevelEnumID holds this
    ''' ID. A row sits in both this set and tbl_Dietings when both of its columns name the same enum
    ''' value.
    ''' </summary>
    <Association(Name:="tbl_EnumValue_tbl_Dieting1", Storage:="_tbl_Dietings1", ThisKey:="col_ID", OtherKey:="col_ActivityLevelEnumID")>
    Public Property tbl_Dietings1() As EntitySet(Of tbl_Dieting)
        Get
            Return Me._tbl_Dietings1
        End Get
        Set(ByVal value As EntitySet(Of tbl_Dieting))
            Me._tbl_Dietings1.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' The translations that belong to this value through col_RefEnumValueID, the same column
    ''' col_LocalizedValue filters on in the cache.
    ''' </summary>
    <Association(Name:="tbl_EnumValue_tbl_EnumValueTranslation", Storage:="_tbl_EnumValueTranslations", ThisKey:="col_ID", OtherKey:="col_RefEnumValueID")>
    Public Property tbl_EnumValueTranslations() As EntitySet(Of tbl_EnumValueTranslation)
        Get
            Return Me._tbl_EnumValueTranslations
        End Get
        Set(ByVal value As EntitySet(Of tbl_EnumValueTranslation))
            Me._tbl_EnumValueTranslations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' By this mapping, col_Docking on the attachment type holds an ID from this table, whatever
    ''' its name suggests.
    ''' </summary>
    <Association(Name:="tbl_EnumValue_tbl_JournalStructureAttachmentType", Storage:="_tbl_JournalStructureAttachmentTypes", ThisKey:="col_ID", OtherKey:="col_Docking")>
    Public Property tbl_JournalStructureAttachmentTypes() As EntitySet(Of tbl_JournalStructureAttachmentType)
        Get
            Return Me._tbl_JournalStructureAttachmentTypes
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalStructureAttachmentType))
            Me._tbl_JournalStructureAttachmentTypes.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_JournalStructureNode", Storage:="_tbl_JournalStructureNodes", ThisKey:="col_ID", OtherKey:="col_JournalSectionTypeId")>
    Public Property tbl_JournalStructureNodes() As EntitySet(Of tbl_JournalStructureNode)
        Get
            Return Me._tbl_JournalStructureNodes
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalStructureNode))
            Me._tbl_JournalStructureNodes.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Second relation from journal structure nodes, over col_ShowSubItemsAs. Its callbacks write
    ''' tbl_EnumValue1 on the node, while the col_JournalSectionTypeId set above writes
    ''' tbl_EnumValue.
    ''' </summary>
    <Association(Name:="tbl_EnumValue_tbl_JournalStructureNode1", Storage:="_tbl_JournalStructureNodes1", ThisKey:="col_ID", OtherKey:="col_ShowSubItemsAs")>
    Public Property tbl_JournalStructureNodes1() As EntitySet(Of tbl_JournalStructureNode)
        Get
            Return Me._tbl_JournalStructureNodes1
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalStructureNode))
            Me._tbl_JournalStructureNodes1.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_LabAnalysisReferenceValue", Storage:="_tbl_LabAnalysisReferenceValues", ThisKey:="col_ID", OtherKey:="col_ReferenceSignEnumID")>
    Public Property tbl_LabAnalysisReferenceValues() As EntitySet(Of tbl_LabAnalysisReferenceValue)
        Get
            Return Me._tbl_LabAnalysisReferenceValues
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabAnalysisReferenceValue))
            Me._tbl_LabAnalysisReferenceValues.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_LabOrder", Storage:="_tbl_LabOrders", ThisKey:="col_ID", OtherKey:="col_StatusEnumID")>
    Public Property tbl_LabOrders() As EntitySet(Of tbl_LabOrder)
        Get
            Return Me._tbl_LabOrders
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabOrder))
            Me._tbl_LabOrders.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_LabOrderSub", Storage:="_tbl_LabOrderSubs", ThisKey:="col_ID", OtherKey:="col_ProfileAnalysisEnumID")>
    Public Property tbl_LabOrderSubs() As EntitySet(Of tbl_LabOrderSub)
        Get
            Return Me._tbl_LabOrderSubs
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabOrderSub))
            Me._tbl_LabOrderSubs.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_LabResult", Storage:="_tbl_LabResults", ThisKey:="col_ID", OtherKey:="col_CalculatedLabResultStatusEnumID")>
    Public Property tbl_LabResults() As EntitySet(Of tbl_LabResult)
        Get
            Return Me._tbl_LabResults
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabResult))
            Me._tbl_LabResults.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_LabResultSub", Storage:="_tbl_LabResultSubs", ThisKey:="col_ID", OtherKey:="col_LabResultStatusEnumID")>
    Public Property tbl_LabResultSubs() As EntitySet(Of tbl_LabResultSub)
        Get
            Return Me._tbl_LabResultSubs
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabResultSub))
            Me._tbl_LabResultSubs.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Lab result subs refer to enum values through two columns: status through tbl_LabResultSubs
    ''' and reference sign here. The W variants below repeat this split over the same two column
    ''' names.
    ''' </summary>
    <Association(Name:="tbl_EnumValue_tbl_LabResultSub1", Storage:="_tbl_LabResultSubs1", ThisKey:="col_ID", OtherKey:="col_ReferenceSignEnumID")>
    Public Property tbl_LabResultSubs1() As EntitySet(Of tbl_LabResultSub)
        Get
            Return Me._tbl_LabResultSubs1
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabResultSub))
            Me._tbl_LabResultSubs1.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_RTFDocumentMetaData", Storage:="_tbl_RTFDocumentMetaDatas", ThisKey:="col_ID", OtherKey:="col_StandardLetterTypeEnum")>
    Public Property tbl_RTFDocumentMetaDatas() As EntitySet(Of tbl_RTFDocumentMetaData)
        Get
            Return Me._tbl_RTFDocumentMetaDatas
        End Get
        Set(ByVal value As EntitySet(Of tbl_RTFDocumentMetaData))
            Me._tbl_RTFDocumentMetaDatas.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_TaskNotification", Storage:="_tbl_TaskNotifications", ThisKey:="col_ID", OtherKey:="col_NotificationTypeEnumID")>
    Public Property tbl_TaskNotifications() As EntitySet(Of tbl_TaskNotification)
        Get
            Return Me._tbl_TaskNotifications
        End Get
        Set(ByVal value As EntitySet(Of tbl_TaskNotification))
            Me._tbl_TaskNotifications.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_LabResultSubW", Storage:="_tbl_LabResultSubWs", ThisKey:="col_ID", OtherKey:="col_LabResultStatusEnumID")>
    Public Property tbl_LabResultSubWs() As EntitySet(Of tbl_LabResultSubW)
        Get
            Return Me._tbl_LabResultSubWs
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabResultSubW))
            Me._tbl_LabResultSubWs.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_LabResultSubW1", Storage:="_tbl_LabResultSubWs1", ThisKey:="col_ID", OtherKey:="col_ReferenceSignEnumID")>
    Public Property tbl_LabResultSubWs1() As EntitySet(Of tbl_LabResultSubW)
        Get
            Return Me._tbl_LabResultSubWs1
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabResultSubW))
            Me._tbl_LabResultSubWs1.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_LabOrderW", Storage:="_tbl_LabOrderWs", ThisKey:="col_ID", OtherKey:="col_StatusEnumID")>
    Public Property tbl_LabOrderWs() As EntitySet(Of tbl_LabOrderW)
        Get
            Return Me._tbl_LabOrderWs
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabOrderW))
            Me._tbl_LabOrderWs.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_LabResultW", Storage:="_tbl_LabResultWs", ThisKey:="col_ID", OtherKey:="col_CalculatedLabResultStatusEnumID")>
    Public Property tbl_LabResultWs() As EntitySet(Of tbl_LabResultW)
        Get
            Return Me._tbl_LabResultWs
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabResultW))
            Me._tbl_LabResultWs.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' First of five relations from collection journal medicines, each on a different column,
    ''' starting here with col_AdministratedByEnumID.
    ''' </summary>
    <Association(Name:="tbl_EnumValue_tbl_CollectionJournalMedicine", Storage:="_tbl_CollectionJournalMedicines", ThisKey:="col_ID", OtherKey:="col_AdministratedByEnumID")>
    Public Property tbl_CollectionJournalMedicines() As EntitySet(Of tbl_CollectionJournalMedicine)
        Get
            Return Me._tbl_CollectionJournalMedicines
        End Get
        Set(ByVal value As EntitySet(Of tbl_CollectionJournalMedicine))
            Me._tbl_CollectionJournalMedicines.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_CollectionJournalMedicine1", Storage:="_tbl_CollectionJournalMedicines1", ThisKey:="col_ID", OtherKey:="col_AdministrationReasonEnumID")>
    Public Property tbl_CollectionJournalMedicines1() As EntitySet(Of tbl_CollectionJournalMedicine)
        Get
            Return Me._tbl_CollectionJournalMedicines1
        End Get
        Set(ByVal value As EntitySet(Of tbl_CollectionJournalMedicine))
            Me._tbl_CollectionJournalMedicines1.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_CollectionJournalMedicine2", Storage:="_tbl_CollectionJournalMedicines2", ThisKey:="col_ID", OtherKey:="col_MedicineWithdrawalPeriodCompetitionUnitEnumID")>
    Public Property tbl_CollectionJournalMedicines2() As EntitySet(Of tbl_CollectionJournalMedicine)
        Get
            Return Me._tbl_CollectionJournalMedicines2
        End Get
        Set(ByVal value As EntitySet(Of tbl_CollectionJournalMedicine))
            Me._tbl_CollectionJournalMedicines2.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_CollectionJournalMedicine3", Storage:="_tbl_CollectionJournalMedicines3", ThisKey:="col_ID", OtherKey:="col_MedicineWithdrawalPeriodProductsUnitEnumID")>
    Public Property tbl_CollectionJournalMedicines3() As EntitySet(Of tbl_CollectionJournalMedicine)
        Get
            Return Me._tbl_CollectionJournalMedicines3
        End Get
        Set(ByVal value As EntitySet(Of tbl_CollectionJournalMedicine))
            Me._tbl_CollectionJournalMedicines3.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_CollectionJournalMedicine4", Storage:="_tbl_CollectionJournalMedicines4", ThisKey:="col_ID", OtherKey:="col_MedicineWithdrawalPeriodSlaughteringUnitEnumID")>
    Public Property tbl_CollectionJournalMedicines4() As EntitySet(Of tbl_CollectionJournalMedicine)
        Get
            Return Me._tbl_CollectionJournalMedicines4
        End Get
        Set(ByVal value As EntitySet(Of tbl_CollectionJournalMedicine))
            Me._tbl_CollectionJournalMedicines4.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_LabOrderSubW", Storage:="_tbl_LabOrderSubWs", ThisKey:="col_ID", OtherKey:="col_ProfileAnalysisEnumID")>
    Public Property tbl_LabOrderSubWs() As EntitySet(Of tbl_LabOrderSubW)
        Get
            Return Me._tbl_LabOrderSubWs
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabOrderSubW))
            Me._tbl_LabOrderSubWs.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' tbl_JournalMedicine has eight enum columns. This set and the next two follow the three
    ''' col_MedicineWP...UnitEnumID columns, the next two follow the administration columns, and the
    ''' last three follow col_MedicineIntervalEnumID1 to 3.
    ''' </summary>
    <Association(Name:="tbl_EnumValue_tbl_JournalMedicine", Storage:="_tbl_JournalMedicines", ThisKey:="col_ID", OtherKey:="col_MedicineWPCompetitionUnitEnumID")>
    Public Property tbl_JournalMedicines() As EntitySet(Of tbl_JournalMedicine)
        Get
            Return Me._tbl_JournalMedicines
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalMedicine))
            Me._tbl_JournalMedicines.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_JournalMedicine1", Storage:="_tbl_JournalMedicines1", ThisKey:="col_ID", OtherKey:="col_MedicineWPProductsUnitEnumID")>
    Public Property tbl_JournalMedicines1() As EntitySet(Of tbl_JournalMedicine)
        Get
            Return Me._tbl_JournalMedicines1
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalMedicine))
            Me._tbl_JournalMedicines1.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_JournalMedicine2", Storage:="_tbl_JournalMedicines2", ThisKey:="col_ID", OtherKey:="col_MedicineWPSlaughteringUnitEnumID")>
    Public Property tbl_JournalMedicines2() As EntitySet(Of tbl_JournalMedicine)
        Get
            Return Me._tbl_JournalMedicines2
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalMedicine))
            Me._tbl_JournalMedicines2.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_JournalMedicine3", Storage:="_tbl_JournalMedicines3", ThisKey:="col_ID", OtherKey:="col_AdministratedByEnumID")>
    Public Property tbl_JournalMedicines3() As EntitySet(Of tbl_JournalMedicine)
        Get
            Return Me._tbl_JournalMedicines3
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalMedicine))
            Me._tbl_JournalMedicines3.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_JournalMedicine4", Storage:="_tbl_JournalMedicines4", ThisKey:="col_ID", OtherKey:="col_AdministrationReasonEnumID")>
    Public Property tbl_JournalMedicines4() As EntitySet(Of tbl_JournalMedicine)
        Get
            Return Me._tbl_JournalMedicines4
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalMedicine))
            Me._tbl_JournalMedicines4.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' The interval relations map column suffixes 1, 2 and 3 to sets 5, 6 and 7 and to back
    ''' references tbl_EnumValue5 to tbl_EnumValue7. Because the numbers are offset, match a set to
    ''' its column by OtherKey, not by the set's suffix.
    ''' </summary>
    <Association(Name:="tbl_EnumValue_tbl_JournalMedicine5", Storage:="_tbl_JournalMedicines5", ThisKey:="col_ID", OtherKey:="col_MedicineIntervalEnumID1")>
    Public Property tbl_JournalMedicines5() As EntitySet(Of tbl_JournalMedicine)
        Get
            Return Me._tbl_JournalMedicines5
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalMedicine))
            Me._tbl_JournalMedicines5.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_JournalMedicine6", Storage:="_tbl_JournalMedicines6", ThisKey:="col_ID", OtherKey:="col_MedicineIntervalEnumID2")>
    Public Property tbl_JournalMedicines6() As EntitySet(Of tbl_JournalMedicine)
        Get
            Return Me._tbl_JournalMedicines6
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalMedicine))
            Me._tbl_JournalMedicines6.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_JournalMedicine7", Storage:="_tbl_JournalMedicines7", ThisKey:="col_ID", OtherKey:="col_MedicineIntervalEnumID3")>
    Public Property tbl_JournalMedicines7() As EntitySet(Of tbl_JournalMedicine)
        Get
            Return Me._tbl_JournalMedicines7
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalMedicine))
            Me._tbl_JournalMedicines7.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Reminders refer to enum values through three columns; this set uses
    ''' col_CollectionJournalTypeEnumID.
    ''' </summary>
    <Association(Name:="tbl_EnumValue_tbl_Reminder", Storage:="_tbl_Reminders", ThisKey:="col_ID", OtherKey:="col_CollectionJournalTypeEnumID")>
    Public Property tbl_Reminders() As EntitySet(Of tbl_Reminder)
        Get
            Return Me._tbl_Reminders
        End Get
        Set(ByVal value As EntitySet(Of tbl_Reminder))
            Me._tbl_Reminders.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_Reminder1", Storage:="_tbl_Reminders1", ThisKey:="col_ID", OtherKey:="col_CommunicationTypeEnumID")>
    Public Property tbl_Reminders1() As EntitySet(Of tbl_Reminder)
        Get
            Return Me._tbl_Reminders1
        End Get
        Set(ByVal value As EntitySet(Of tbl_Reminder))
            Me._tbl_Reminders1.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Reminders whose col_StatusEnumID holds this ID. The same OtherKey name appears on the lab
    ''' order relations, but each relation reads only its own child table.
    ''' </summary>
    <Association(Name:="tbl_EnumValue_tbl_Reminder2", Storage:="_tbl_Reminders2", ThisKey:="col_ID", OtherKey:="col_StatusEnumID")>
    Public Property tbl_Reminders2() As EntitySet(Of tbl_Reminder)
        Get
            Return Me._tbl_Reminders2
        End Get
        Set(ByVal value As EntitySet(Of tbl_Reminder))
            Me._tbl_Reminders2.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Raised through SendPropertyChanging before any column change and by every attach and detach
    ''' callback. A DataContext listens to it to know when a loaded entity is about to be modified.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Raised after a column value has changed, carrying the property name. Association changes
    ''' made through the attach and detach callbacks raise only PropertyChanging on this object,
    ''' never this event.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable so a subclass can add behaviour. An override that does not raise the event would
    ''' keep a listening DataContext from seeing edits to this object.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' A new argument object is built on each call because it carries the property name, unlike the
    ''' shared changing arguments.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Called by _tbl_Dietings when a row is added. It first signals that this object is changing,
    ''' then points the child's tbl_EnumValue at this object so both ends of the relation agree.
    ''' </summary>
    Private Sub attach_tbl_Dietings(ByVal entity As tbl_Dieting)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Me
    End Sub

    ''' <summary>
    ''' Called when a row leaves _tbl_Dietings. Clearing the child's reference to Nothing is the
    ''' inverse of the attach step above.
    ''' </summary>
    Private Sub detach_tbl_Dietings(ByVal entity As tbl_Dieting)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Nothing
    End Sub

    ''' <summary>
    ''' Same pattern for the second dieting relation, but it writes tbl_EnumValue1 rather than
    ''' tbl_EnumValue. As in every pair below, the suffix of the set and the suffix of the child
    ''' property must correspond.
    ''' </summary>
    Private Sub attach_tbl_Dietings1(ByVal entity As tbl_Dieting)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue1 = Me
    End Sub

    Private Sub detach_tbl_Dietings1(ByVal entity As tbl_Dieting)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue1 = Nothing
    End Sub

    Private Sub attach_tbl_EnumValueTranslations(ByVal entity As tbl_EnumValueTranslation)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Me
    End Sub

    Private Sub detach_tbl_EnumValueTranslations(ByVal entity As tbl_EnumValueTranslation)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Nothing
    End Sub

    Private Sub attach_tbl_JournalStructureAttachmentTypes(ByVal entity As tbl_JournalStructureAttachmentType)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Me
    End Sub

    Private Sub detach_tbl_JournalStructureAttachmentTypes(ByVal entity As tbl_JournalStructureAttachmentType)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Nothing
    End Sub

    Private Sub attach_tbl_JournalStructureNodes(ByVal entity As tbl_JournalStructureNode)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Me
    End Sub

    Private Sub detach_tbl_JournalStructureNodes(ByVal entity As tbl_JournalStructureNode)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Nothing
    End Sub

    ''' <summary>
    ''' The node set tied to col_ShowSubItemsAs writes the node's tbl_EnumValue1, keeping it apart
    ''' from the section type reference.
    ''' </summary>
    Private Sub attach_tbl_JournalStructureNodes1(ByVal entity As tbl_JournalStructureNode)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue1 = Me
    End Sub

    Private Sub detach_tbl_JournalStructureNodes1(ByVal entity As tbl_JournalStructureNode)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue1 = Nothing
    End Sub

    Private Sub attach_tbl_LabAnalysisReferenceValues(ByVal entity As tbl_LabAnalysisReferenceValue)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Me
    End Sub

    Private Sub detach_tbl_LabAnalysisReferenceValues(ByVal entity As tbl_LabAnalysisReferenceValue)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Nothing
    End Sub

    Private Sub attach_tbl_LabOrders(ByVal entity As tbl_LabOrder)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Me
    End Sub

    Private Sub detach_tbl_LabOrders(ByVal entity As tbl_LabOrder)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Nothing
    End Sub

    Private Sub attach_tbl_LabOrderSubs(ByVal entity As tbl_LabOrderSub)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Me
    End Sub

    Private Sub detach_tbl_LabOrderSubs(ByVal entity As tbl_LabOrderSub)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Nothing
    End Sub

    Private Sub attach_tbl_LabResults(ByVal entity As tbl_LabResult)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Me
    End Sub

    Private Sub detach_tbl_LabResults(ByVal entity As tbl_LabResult)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Nothing
    End Sub

    Private Sub attach_tbl_LabResultSubs(ByVal entity As tbl_LabResultSub)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Me
    End Sub

    Private Sub detach_tbl_LabResultSubs(ByVal entity As tbl_LabResultSub)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Nothing
    End Sub

    ''' <summary>
    ''' The reference sign relation of lab result subs goes through tbl_EnumValue1; the status
    ''' relation above uses tbl_EnumValue.
    ''' </summary>
    Private Sub attach_tbl_LabResultSubs1(ByVal entity As tbl_LabResultSub)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue1 = Me
    End Sub

    Private Sub detach_tbl_LabResultSubs1(ByVal entity As tbl_LabResultSub)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue1 = Nothing
    End Sub

    Private Sub attach_tbl_RTFDocumentMetaDatas(ByVal entity As tbl_RTFDocumentMetaData)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Me
    End Sub

    Private Sub detach_tbl_RTFDocumentMetaDatas(ByVal entity As tbl_RTFDocumentMetaData)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Nothing
    End Sub

    Private Sub attach_tbl_TaskNotifications(ByVal entity As tbl_TaskNotification)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Me
    End Sub

    Private Sub detach_tbl_TaskNotifications(ByVal entity As tbl_TaskNotification)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Nothing
    End Sub

    Private Sub attach_tbl_LabResultSubWs(ByVal entity As tbl_LabResultSubW)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Me
    End Sub

    Private Sub detach_tbl_LabResultSubWs(ByVal entity As tbl_LabResultSubW)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Nothing
    End Sub

    Private Sub attach_tbl_LabResultSubWs1(ByVal entity As tbl_LabResultSubW)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue1 = Me
    End Sub

    Private Sub detach_tbl_LabResultSubWs1(ByVal entity As tbl_LabResultSubW)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue1 = Nothing
    End Sub

    Private Sub attach_tbl_LabOrderWs(ByVal entity As tbl_LabOrderW)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Me
    End Sub

    Private Sub detach_tbl_LabOrderWs(ByVal entity As tbl_LabOrderW)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Nothing
    End Sub

    Private Sub attach_tbl_LabResultWs(ByVal entity As tbl_LabResultW)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Me
    End Sub

    Private Sub detach_tbl_LabResultWs(ByVal entity As tbl_LabResultW)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Nothing
    End Sub

    Private Sub attach_tbl_CollectionJournalMedicines(ByVal entity As tbl_CollectionJournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Me
    End Sub

    Private Sub detach_tbl_CollectionJournalMedicines(ByVal entity As tbl_CollectionJournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Nothing
    End Sub

    ''' <summary>
    ''' From here the CollectionJournalMedicine callbacks step through tbl_EnumValue1 to
    ''' tbl_EnumValue4, one for each set suffix.
    ''' </summary>
    Private Sub attach_tbl_CollectionJournalMedicines1(ByVal entity As tbl_CollectionJournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue1 = Me
    End Sub

    Private Sub detach_tbl_CollectionJournalMedicines1(ByVal entity As tbl_CollectionJournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue1 = Nothing
    End Sub

    Private Sub attach_tbl_CollectionJournalMedicines2(ByVal entity As tbl_CollectionJournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue2 = Me
    End Sub

    Private Sub detach_tbl_CollectionJournalMedicines2(ByVal entity As tbl_CollectionJournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue2 = Nothing
    End Sub

    Private Sub attach_tbl_CollectionJournalMedicines3(ByVal entity As tbl_CollectionJournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue3 = Me
    End Sub

    Private Sub detach_tbl_CollectionJournalMedicines3(ByVal entity As tbl_CollectionJournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue3 = Nothing
    End Sub

    Private Sub attach_tbl_CollectionJournalMedicines4(ByVal entity As tbl_CollectionJournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue4 = Me
    End Sub

    Private Sub detach_tbl_CollectionJournalMedicines4(ByVal entity As tbl_CollectionJournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue4 = Nothing
    End Sub

    Private Sub attach_tbl_LabOrderSubWs(ByVal entity As tbl_LabOrderSubW)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Me
    End Sub

    Private Sub detach_tbl_LabOrderSubWs(ByVal entity As tbl_LabOrderSubW)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Nothing
    End Sub

    ''' <summary>
    ''' The JournalMedicine callbacks run from tbl_EnumValue with no suffix up to tbl_EnumValue7,
    ''' matching the set suffix one for one.
    ''' </summary>
    Private Sub attach_tbl_JournalMedicines(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Me
    End Sub

    Private Sub detach_tbl_JournalMedicines(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Nothing
    End Sub

    Private Sub attach_tbl_JournalMedicines1(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue1 = Me
    End Sub

    Private Sub detach_tbl_JournalMedicines1(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue1 = Nothing
    End Sub

    Private Sub attach_tbl_JournalMedicines2(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue2 = Me
    End Sub

    Private Sub detach_tbl_JournalMedicines2(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue2 = Nothing
    End Sub

    Private Sub attach_tbl_JournalMedicines3(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue3 = Me
    End Sub

    Private Sub detach_tbl_JournalMedicines3(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue3 = Nothing
    End Sub

    Private Sub attach_tbl_JournalMedicines4(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue4 = Me
    End Sub

    Private Sub detach_tbl_JournalMedicines4(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue4 = Nothing
    End Sub

    ''' <summary>
    ''' Set 5 writes tbl_EnumValue5 even though its OtherKey column is col_MedicineIntervalEnumID1.
    ''' </summary>
    Private Sub attach_tbl_JournalMedicines5(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue5 = Me
    End Sub

    Private Sub detach_tbl_JournalMedicines5(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue5 = Nothing
    End Sub

    Private Sub attach_tbl_JournalMedicines6(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue6 = Me
    End Sub

    Private Sub detach_tbl_JournalMedicines6(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue6 = Nothing
    End Sub

    Private Sub attach_tbl_JournalMedicines7(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue7 = Me
    End Sub

    Private Sub detach_tbl_JournalMedicines7(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue7 = Nothing
    End Sub

    ''' <summary>
    ''' Reminder callbacks follow the same scheme: no suffix, then 1 and 2, matching the three
    ''' reminder sets.
    ''' </summary>
    Private Sub attach_tbl_Reminders(ByVal entity As tbl_Reminder)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Me
    End Sub

    Private Sub detach_tbl_Reminders(ByVal entity As tbl_Reminder)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue = Nothing
    End Sub

    Private Sub attach_tbl_Reminders1(ByVal entity As tbl_Reminder)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue1 = Me
    End Sub

    Private Sub detach_tbl_Reminders1(ByVal entity As tbl_Reminder)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue1 = Nothing
    End Sub

    Private Sub attach_tbl_Reminders2(ByVal entity As tbl_Reminder)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue2 = Me
    End Sub

    ''' <summary>
    ''' Every detach callback in this class calls SendPropertyChanging before clearing the child's
    ''' reference. So this object is reported as changing whenever a child leaves any of its sets.
    ''' </summary>
    Private Sub detach_tbl_Reminders2(ByVal entity As tbl_Reminder)
        Me.SendPropertyChanging()
        entity.tbl_EnumValue2 = Nothing
    End Sub

End Class
