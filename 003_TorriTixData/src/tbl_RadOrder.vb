' Maps one row of dbo.tbl_RadOrder to a LINQ to SQL entity and keeps a journal attachment that
' describes the order in step with it. Property setters raise change notifications only when a
' value actually changes, and the association properties keep both ends of the journal and child
' links in agreement. When OnValidate runs for an insert or update, it stamps the current user
' into col_UserID and runs validation. After a save through a TorriTixDataContext,
' ContextSubmitted either creates the attachment or refreshes its text. That text is built from
' the attachment type chosen by the order's modality and from the translated status.
Imports Torritix.Security
Imports Torritix.Common.Bll
Imports System.Linq
Imports Torritix.Common.Resources
Imports Torritix.Common
Imports Torritix.Utility
Imports Torritix.AppConfig

Imports Torritix.Common.DevTypes
Imports Torritix.Common.Types

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_RadOrder")> _
Public Class tbl_RadOrder
    Inherits EntityBase
    Implements ILinqToSqlValidate, Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging event,
    ''' so no arguments object is allocated per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_Date As Date

    Private _col_JournalID As Integer

    Private _col_RadModalityID As Integer

    Private _col_ReferralID As Global.System.Nullable(Of Integer)

    Private _col_ResponsibleUserID As Integer

    Private _col_RadAnamnesis As String

    Private _col_WorklistSent As Global.System.Nullable(Of Date)

    Private _col_RadOrderStatusEnumID As Integer

    Private _col_UserID As Global.System.Nullable(Of Integer)

    Private _col_ExternalRequisition As String

    Private _col_RefPhysician As String

    ''' <summary>
    ''' Child sub-rows whose col_RadOrderID points at this order's col_ID; the constructor wires
    ''' attach and detach callbacks so membership keeps each child's back-reference set.
    ''' </summary>
    Private _tbl_RadOrderSubs As Global.System.Data.Linq.EntitySet(Of tbl_RadOrderSub)

    Private _tbl_RadResults As Global.System.Data.Linq.EntitySet(Of tbl_RadResult)

    ''' <summary>
    ''' Holds the parent journal; once it has a loaded or assigned value, col_JournalID can no
    ''' longer be set directly.
    ''' </summary>
    Private _tbl_Journal As Global.System.Data.Linq.EntityRef(Of tbl_Journal)

    ''' <summary>
    ''' Data validation impliology
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Validate() Implements ILinqToSqlValidate.Validate
        ' Validation adds no rules of its own here; it only resets the error list, so
        ' ThrowExceptionOnValidationError in OnValidate sees no leftovers from an earlier run.
        ClearAllErrors()
    End Sub

    Public Overrides Sub ContextSubmitted(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As System.Data.Linq.ChangeAction)
        ' Only a TorriTixDataContext gets the journal entry work; a save through any other
        ' DataContext type creates or updates no journal entry and does not call
        ' OnContextSubmitted.
        If TypeOf pContext Is TorriTixDataContext Then

            Dim rec As tbl_JournalAttachment = Nothing
            Dim recExist As tbl_JournalAttachment = Nothing
            Dim jatid As Integer = 0
            ' The attachment type comes from the modality, so the same order ID can map to a
            ' different attachment type if col_RadModalityID changes between saves.
            jatid = DirectCast(pContext, TorriTixDataContext).GetJournalAttachmentTypeIDByModality(col_RadModalityID)

            'Insert linqa ne dava id-to na zapisot, zatoa trebase ovaa dolgata procedura

            If changeAction = System.Data.Linq.ChangeAction.Delete Or changeAction = System.Data.Linq.ChangeAction.Update Then
                ' Update and delete both look for an existing attachment keyed by the type and
                ' this order's col_ID; a delete refreshes its text rather than removing it.
                recExist = DirectCast(pContext, TorriTixDataContext).JournalControllerInstance.JournalAttachment.GetJournalAttachmentByTypeAndRefID(jatid, col_ID)
                ' If no attachment exists for that type and ID, nothing is created on update or
                ' delete.
                If Not recExist Is Nothing Then
                    recExist.col_Text = GetTextForJournalAttachment(pContext, jatid)
                    DirectCast(pContext, TorriTixDataContext).JournalControllerInstance.JournalAttachment.UpdateJournalAttachment(recExist)
                End If
            Else
                ' Any action other than update or delete, in practice an insert, creates a new
                ' attachment on this order's journal and stores col_ID as its reference ID.
                rec = DirectCast(pContext, TorriTixDataContext).JournalControllerInstance.JournalAttachment.CreateJournalAttachment(col_JournalID, jatid, GetTextForJournalAttachment(pContext, jatid), True, Nothing, "Radiology order", Nothing, Nothing, col_ID, Nothing)
            End If
            ' Called only after the attachment work above, so whatever OnContextSubmitted does
            ' sees the attachment already created or updated.
            DirectCast(pContext, TorriTixDataContext).OnContextSubmitted()
        End If
    End Sub
    ''' <summary>
    ''' Builds the attachment caption from the type text, the glossary Order word, the order ID, a
    ''' comma, the glossary Status word, a colon and the status text; for order 15 the middle reads
    ''' "... 15, ..." before the status part.
    ''' </summary>
    Private Function GetTextForJournalAttachment(ByRef pContext As System.Data.Linq.DataContext, pAttachmentTypeID As Integer) As String

        ' Status text is looked up through the translation tables rather than taken from the enum
        ' name, so it follows the enterprise language.
        Dim strStatus As String = GetEnumText(pContext, col_RadOrderStatusEnumID)
        Dim strAttachmentType As String = GetJournalAttachmentTypeText(pContext, pAttachmentTypeID)

        Dim strText As String = strAttachmentType & " " & GlossaryRes.Order & " " & col_ID.ToString & ", " & GlossaryRes.Status & ": " & strStatus

        Return strText
    End Function

    ''' <summary>
    ''' Returns the first translation, in the enterprise language code, whose col_RefEnumValueID
    ''' equals the stored status ID, or an empty string when none matches.
    ''' </summary>
    Private Function GetEnumText(ByRef pContext As System.Data.Linq.DataContext, pId As Integer) As String
        'nema potreba od cirilicna/latinicna vo procedurata. tie se v ista ramka pa nitu mozat ist jazik da bidat
        Dim strEnumText As String = ""
        ' For example, a stored status of 672 selects the Performed type, and the loop then
        ' returns the translation whose col_RefEnumValueID is 672.
        Dim pType = GetRadOrderEnum(pId)
        For Each l In DirectCast(pContext, TorriTixDataContext).TorritixEnum.EnumValueTranslations.GetEnumTranslationsForTypeEnum(pType, Settings.Enterprise.LanguageCode)
            If l.col_RefEnumValueID = pId Then
                Return l.col_EnumText
            End If
        Next

        Return strEnumText
    End Function

    ''' <summary>
    ''' Only the five IDs from 670 to 674 map to their own status; any other value falls back to
    ''' Ordered, so its translation search runs against Ordered's entries and usually yields an
    ''' empty string.
    ''' </summary>
    Private Function GetRadOrderEnum(pID As Integer) As RadOrderStatus
        Select Case pID
            Case 670
                Return RadOrderStatus.Ordered
            Case 671
                Return RadOrderStatus.Scheduled
            Case 672
                Return RadOrderStatus.Performed
            Case 673
                Return RadOrderStatus.Reported
            Case 674
                Return RadOrderStatus.Cancelled
            Case Else
                Return RadOrderStatus.Ordered
        End Select
    End Function


    ''' <summary>
    ''' Reads the attachment type's display text from the same context that is saving the order.
    ''' </summary>
    Private Function GetJournalAttachmentTypeText(ByRef pContext As System.Data.Linq.DataContext, pId As Integer) As String
        'nema potreba od cirilicna/latinicna vo procedurata. tie se v ista ramka pa nitu mozat ist jazik da bidat
        Dim strAT As String = ""
        Dim apt As Integer = pId
        ' SingleOrDefault throws InvalidOperationException if more than one row has this ID.
        strAT = (From t As Data.tbl_JournalAttachmentType In DirectCast(pContext, TorriTixDataContext).tbl_JournalAttachmentTypes Where t.col_ID = apt).SingleOrDefault.col_Text
        Return strAT
    End Function


    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
    ''' <summary>
    ''' Opens and disposes its own TorriTixDataContext, independent of any context the caller holds,
    ''' and returns the modality type of the first modality row matching col_RadModalityID.
    ''' </summary>
    Public Function GetModalityType() As tbl_RadModalityType
        Using m_objTFData As New TorriTixDataContext
            Dim rec = (From x In m_objTFData.tbl_RadModalities Where x.col_ID = col_RadModalityID).FirstOrDefault
            If Not rec Is Nothing Then
                Return rec.tbl_RadModalityType
            End If
        End Using

        ' Reached when no modality row has the stored ID.
        Return Nothing
    End Function

    ''' <summary>
    ''' Satisfy project rules TFSID(6560)
    ''' 
    ''' </summary>
    ''' <param name="action"></param>
    ''' <remarks></remarks>
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        ' Deletes skip both the user stamp and validation.
        If (action = System.Data.Linq.ChangeAction.Insert) Or (action = System.Data.Linq.ChangeAction.Update) Then
            ' Any user ID set by the caller is replaced with the current user's on every insert
            ' and update.
            col_UserID = User.UserId
            Validate()

            ' Runs after Validate so it reports only errors raised in this pass.
            ThrowExceptionOnValidationError()
        End If

    End Sub

    Public Sub New()
        MyBase.New()
        Me._tbl_RadOrderSubs = New Global.System.Data.Linq.EntitySet(Of tbl_RadOrderSub)(AddressOf Me.attach_tbl_RadOrderSubs, AddressOf Me.detach_tbl_RadOrderSubs)
        Me._tbl_RadResults = New Global.System.Data.Linq.EntitySet(Of tbl_RadResult)(AddressOf Me.attach_tbl_RadResults, AddressOf Me.detach_tbl_RadResults)
        ' Starts the journal reference with no loaded or assigned value, which leaves
        ' col_JournalID settable until a journal is attached.
        Me._tbl_Journal = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_Journal))
    End Sub

    ''' <summary>
    ''' Identity column filled by the database; AutoSync OnInsert copies the generated value back
    ''' into the entity after the insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Every column setter follows this pattern: announce, store, then notify, and only
            ' when the new value differs, so assigning the same value leaves the entity unchanged
            ' for change tracking.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Date", DbType:="DateTime NOT NULL")> _
    Public Property col_Date() As Date
        Get
            Return Me._col_Date
        End Get
        Set(ByVal value As Date)
            If ((Me._col_Date = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalID", DbType:="Int NOT NULL")> _
    Public Property col_JournalID() As Integer
        Get
            Return Me._col_JournalID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_JournalID = value) = False) Then
                ' Once the journal entity is loaded or assigned, the key must be changed through
                ' tbl_Journal, otherwise the key and the entity would disagree.
                If Me._tbl_Journal.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalID = value
                Me.SendPropertyChanged("col_JournalID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RadModalityID", DbType:="Int NOT NULL")> _
    Public Property col_RadModalityID() As Integer
        Get
            Return Me._col_RadModalityID
        End Get
        Set(ByVal value As Integer)
            ' Changing the modality also changes which attachment type ContextSubmitted uses on
            ' the next save.
            If ((Me._col_RadModalityID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RadModalityID = value
                Me.SendPropertyChanged("col_RadModalityID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReferralID", DbType:="Int")> _
    Public Property col_ReferralID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_ReferralID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            ' Nullable.Equals treats two empty values as equal, so clearing an already empty value
            ' raises no events.
            If (Me._col_ReferralID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ReferralID = value
                Me.SendPropertyChanged("col_ReferralID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ResponsibleUserID", DbType:="Int NOT NULL")> _
    Public Property col_ResponsibleUserID() As Integer
        Get
            Return Me._col_ResponsibleUserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ResponsibleUserID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ResponsibleUserID = value
                Me.SendPropertyChanged("col_ResponsibleUserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RadAnamnesis", DbType:="NVarChar(MAX)")> _
    Public Property col_RadAnamnesis() As String
        Get
            Return Me._col_RadAnamnesis
        End Get
        Set(ByVal value As String)
            ' String.Equals with two arguments accepts Nothing on either side, so a null column
            ' value compares without throwing.
            If (String.Equals(Me._col_RadAnamnesis, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RadAnamnesis = value
                Me.SendPropertyChanged("col_RadAnamnesis")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_WorklistSent", DbType:="DateTime")> _
    Public Property col_WorklistSent() As Global.System.Nullable(Of Date)
        Get
            Return Me._col_WorklistSent
        End Get
        Set(ByVal value As Global.System.Nullable(Of Date))
            If (Me._col_WorklistSent.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_WorklistSent = value
                Me.SendPropertyChanged("col_WorklistSent")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RadOrderStatusEnumID", DbType:="Int NOT NULL")> _
    Public Property col_RadOrderStatusEnumID() As Integer
        Get
            Return Me._col_RadOrderStatusEnumID
        End Get
        Set(ByVal value As Integer)
            ' This ID feeds the status text written into the journal attachment on each save.
            If ((Me._col_RadOrderStatusEnumID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RadOrderStatusEnumID = value
                Me.SendPropertyChanged("col_RadOrderStatusEnumID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExternalRequisition", DbType:="NVarChar(50)")> _
    Public Property col_ExternalRequisition() As String
        Get
            Return Me._col_ExternalRequisition
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ExternalRequisition, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ExternalRequisition = value
                Me.SendPropertyChanged("col_ExternalRequisition")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RefPhysician", DbType:="NVarChar(50)")> _
    Public Property col_RefPhysician() As String
        Get
            Return Me._col_RefPhysician
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_RefPhysician, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RefPhysician = value
                Me.SendPropertyChanged("col_RefPhysician")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RadOrder_tbl_RadOrderSub", Storage:="_tbl_RadOrderSubs", ThisKey:="col_ID", OtherKey:="col_RadOrderID")> _
    Public Property tbl_RadOrderSubs() As Global.System.Data.Linq.EntitySet(Of tbl_RadOrderSub)
        Get
            Return Me._tbl_RadOrderSubs
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_RadOrderSub))
            ' Assign replaces the set's contents, and the attach and detach callbacks fix each
            ' child's back-reference along the way.
            Me._tbl_RadOrderSubs.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RadOrder_tbl_RadResult", Storage:="_tbl_RadResults", ThisKey:="col_ID", OtherKey:="col_RadOrderID")> _
    Public Property tbl_RadResults() As Global.System.Data.Linq.EntitySet(Of tbl_RadResult)
        Get
            Return Me._tbl_RadResults
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_RadResult))
            Me._tbl_RadResults.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Journal_tbl_RadOrder", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Journal() As tbl_Journal
        Get
            Return Me._tbl_Journal.Entity
        End Get
        Set(ByVal value As tbl_Journal)
            Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
            ' Runs when the journal differs from the current one, or when no value has been loaded
            ' or assigned yet, so even assigning Nothing first marks the reference as assigned.
            If (((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = False)) _
                        = True) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The reference is cleared before removal so that, when the removal calls back
                    ' into this setter with Nothing, the values already match and the call does
                    ' nothing.
                    Me._tbl_Journal.Entity = Nothing
                    previousValue.tbl_RadOrders.Remove(Me)
                End If
                Me._tbl_Journal.Entity = value
                If ((value Is Nothing) = False) Then
                    ' Adding to the new journal's collection calls back into this setter with the
                    ' same journal, which is then a no-op because the entity already matches.
                    value.tbl_RadOrders.Add(Me)
                    ' The key is written to the field directly, bypassing the col_JournalID
                    ' setter's guard; assigning a journal with col_ID 42 sets col_JournalID to 42.
                    Me._col_JournalID = value.col_ID
                Else
                    ' Assigning Nothing resets the key to 0, the Integer default.
                    Me._col_JournalID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Journal")
            End If
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' LINQ to SQL change tracking listens for this event to snapshot original values before a
        ' property changes.
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Called when a sub-row is added to tbl_RadOrderSubs; pointing the child at this order keeps
    ''' both sides of the link consistent.
    ''' </summary>
    Private Sub attach_tbl_RadOrderSubs(ByVal entity As tbl_RadOrderSub)
        Me.SendPropertyChanging()
        entity.tbl_RadOrder = Me
    End Sub

    Private Sub detach_tbl_RadOrderSubs(ByVal entity As tbl_RadOrderSub)
        Me.SendPropertyChanging()
        ' Clearing the child's back-reference mirrors its removal from tbl_RadOrderSubs.
        entity.tbl_RadOrder = Nothing
    End Sub

    Private Sub attach_tbl_RadResults(ByVal entity As tbl_RadResult)
        Me.SendPropertyChanging()
        ' Same pairing as for sub-rows: adding a result points it back at this order.
        entity.tbl_RadOrder = Me
    End Sub

    Private Sub detach_tbl_RadResults(ByVal entity As tbl_RadResult)
        Me.SendPropertyChanging()
        ' Removing a result from tbl_RadResults clears its back-reference to this order.
        entity.tbl_RadOrder = Nothing
    End Sub
End Class
