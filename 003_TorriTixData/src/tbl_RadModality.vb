Imports Torritix.Common.Bll
Imports Torritix.Security
Imports Torritix.Utility.Utils
Imports DevExpress.XtraEditors
Imports Torritix.AppConfig
Imports System.Data.Linq
Imports System.Linq.Expressions
Imports System.Linq
Imports System.Transactions


Partial Public Class tbl_RadModality
    Inherits EntityBase
    Implements Common.Bll.ILinqToSqlValidate

#Region "Purpose of class"
    'Class Is used to Represent A Row In The Database table tbl_radmodality.
    'the radiology modality CSI, XR, planar X-ray, etc.
    'modalities are treattments or a group of related examinations, but are not uniquely identifiable.
    'they must be grouped by antomic structures (such as thorax or abdomen), which can then be 
    'grouped by body parts (such as none, lower-, upper extremity, shoulder, clavicule etc....
    'we need the aestation for implementing the behaviour on the torritix journal structures, 
    'and for implementing the radreport creation
#End Region

#Region "Change Syncronization"

    Public Overrides Sub OnSaving(ByVal changeAction As System.Data.Linq.ChangeAction)

        Dim lAestation As String = ""
        lAestation = col_AEstation

        Dim lNewJAttTypeID As Integer = 0

        ' This runs before the scope opens, so it is outside this scope.
        MyBase.OnSaving(changeAction)

        ' The scope defaults to Required, so it joins any ambient transaction the caller already
        ' has. Every SubmitChanges made on pW is rolled back unless Complete is reached.
        Using scope As New System.Transactions.TransactionScope

            Try

                Using pW As New TorriTixDataContext()

                    Select Case changeAction
                        Case System.Data.Linq.ChangeAction.Insert


                            ' On insert the new attachment type id must be on this row before it
                            ' is written, because col_JournalAttachmentTypeID is NOT NULL. Setting
                            ' it throws ForeignKeyReferenceAlreadyHasValueException if
                            ' tbl_JournalAttachmentType is already loaded or assigned.
                            lNewJAttTypeID = CreateRadStructureAndAttachment(pW, col_AEstation, col_ModalityTypeID)
                            col_JournalAttachmentTypeID = lNewJAttTypeID

                            pW.SubmitChanges()

                        Case System.Data.Linq.ChangeAction.Update

                            UpdateRadJournalStructureNode(pW)
                            pW.SubmitChanges()

                        Case System.Data.Linq.ChangeAction.Delete

                            DeleteRadJournalStructure(pW)
                            pW.SubmitChanges()
                    End Select

                End Using

                ' Complete is reached only when no step threw. The notification below therefore
                ' never fires after a failed sync. The commit itself happens when the scope is
                ' disposed.
                scope.Complete()

            Catch ex As Exception

                ' Rethrowing leaves the scope without Complete, so all structure and attachment
                ' work on pW is undone.
                Throw
            End Try
        End Using

        'success.. now notify anybody
        'if they are interessted (form needs to reload)
        Torritix.AppConfig.Events.RaiseRadiologyStructureUpdatedNotification(Me, Nothing)

    End Sub

#Region "Syncronization Code"

    Public Sub DeleteRadJournalStructure(ByRef pContext As DataContext)

        'we also need to delete the attachment type du to the 1:1
        'relation between journal structure node and attachment 
        'and the restriction, that the atttachment must exist

        If (TypeOf (pContext) Is TorriTixDataContext) Then

            'delete attachment type
            Dim lJStNodeID As Integer = 0
            ' A structure link must exist for col_JournalAttachmentTypeID.
            Dim lCurrentJATT As tbl_JournalAttachmentType = CType(pContext, TorriTixDataContext).GetJournalAttachmentTypeById(col_JournalAttachmentTypeID)
            Dim lJStTy As tbl_JournalStructureAttachmentType = CType(pContext, TorriTixDataContext).GetJournalStructureAttachmentType(pContext, col_JournalAttachmentTypeID)
            lJStNodeID = lJStTy.col_JournalStructureNodeId
            Dim lNumberOfJatt As Integer = 0
            ' The count is taken before the link is marked for deletion. DeleteOnSubmit writes
            ' nothing until SubmitChanges, so a count of 1 means this link is the last one on the
            ' node.
            lNumberOfJatt = CType(pContext, TorriTixDataContext).GetJournalStructureCount(pContext, lJStTy.col_JournalStructureNodeId)

            'deelte attachment type && journal structure ty
            CType(pContext, TorriTixDataContext).tbl_JournalStructureAttachmentTypes.DeleteOnSubmit(lJStTy)


            ' A node shared with other attachment types is kept. Only a node left empty by this
            ' delete is removed.
            If lNumberOfJatt = 1 Then
                'delete journal structure node
                Dim lJStNode As tbl_JournalStructureNode = CType(pContext, TorriTixDataContext).GetJournalStructureNode(pContext, lJStNodeID)
                CType(pContext, TorriTixDataContext).tbl_JournalStructureNodes.DeleteOnSubmit(lJStNode)
            End If

        End If

    End Sub

    'NOTE: NEW Sync Legic for one-to-andother structures

    Private Enum ModalityTypeChangeState
        NoStateSet
        OneCurrentToZeroNew
        OneCurrentToManyNew
        ManyCurrentToZeroNew
        ManyCurrentToManyNew
        NoChange
    End Enum


    ''' <summary>
    ''' This is reset to NoStateSet on every UpdateRadJournalStructureNode call and is only
    ''' meaningful inside that call.
    ''' </summary>
    Dim m_ModalityTypeChangeState As ModalityTypeChangeState

    Public Sub UpdateRadJournalStructureNode(ByRef pContext As TorriTixDataContext)

        Dim lOldModalityTypeName As String = ""

        'a: get the old Structure Name
        lOldModalityTypeName = pContext.GetModalityName(pContext, col_ModalityTypeID)

        'the new modality type id is allready set by recipecolumns, 
        'and can be found by col_AEstation


        'c:Modalty Type Chacned
        Dim lJStTy As tbl_JournalStructureAttachmentType = Nothing
        Dim lJStNode As tbl_JournalStructureNode = Nothing

        'get the structure node
        lJStTy = pContext.GetJournalStructureAttachmentType(pContext, col_JournalAttachmentTypeID)
        lJStNode = pContext.GetJournalStructureNode(pContext, lJStTy.col_JournalStructureNodeId)

        'Determine Change State of Modality Type (One to Many etc..)
        m_ModalityTypeChangeState = ModalityTypeChangeState.NoStateSet

        'always use NoChange if the old modality type, is the curret type
        If (lJStNode.col_Caption = lOldModalityTypeName) Then

            m_ModalityTypeChangeState = ModalityTypeChangeState.NoChange

        End If


        Select Case m_ModalityTypeChangeState

            Case ModalityTypeChangeState.NoChange

            Case Else

                ' The count includes this record's own link. A count of 1 means no other
                ' attachment type uses the node.
                Dim lNumOfCurJStr As Integer = pContext.GetJournalStructureCount(pContext, lJStNode.col_Id)
                Dim lCurJStrIsOne As Boolean = False
                Dim lNewJStrIsNew As Boolean = False


                If lNumOfCurJStr = 1 Then lCurJStrIsOne = True

                'new structure exists, since modality type in combo
                Dim lNewModJstr As tbl_JournalStructureNode = Nothing
                ' This looks up the target node for the modality name. Nothing found means a node
                ' must be made for it.
                lNewModJstr = pContext.GetJournalStructureNodeByModalityName(pContext, lOldModalityTypeName)

                If lNewModJstr Is Nothing Then lNewJStrIsNew = True

                'We can always assume, that the current structure is NOT NEW, since it belongs to the journal attachment type of 
                'that radmodality

                'determine state :

                If lCurJStrIsOne AndAlso lNewJStrIsNew Then
                    m_ModalityTypeChangeState = ModalityTypeChangeState.OneCurrentToZeroNew
                End If

                If lCurJStrIsOne AndAlso Not lNewJStrIsNew Then
                    m_ModalityTypeChangeState = ModalityTypeChangeState.OneCurrentToManyNew

                End If

                If Not lCurJStrIsOne AndAlso lNewJStrIsNew Then
                    m_ModalityTypeChangeState = ModalityTypeChangeState.ManyCurrentToZeroNew

                End If


                If Not lCurJStrIsOne AndAlso Not lNewJStrIsNew Then
                    m_ModalityTypeChangeState = ModalityTypeChangeState.ManyCurrentToManyNew

                End If

                Dim lChangedJStrTyNew As tbl_JournalStructureAttachmentType = Nothing
                Dim lCreatedJStrNode As tbl_JournalStructureNode = Nothing

                Select Case m_ModalityTypeChangeState

                    ' Only this record uses the node and no node carries the name, so the node is
                    ' renamed in place. Caption and report header both take the name so the check
                    ' above matches next time.
                    Case ModalityTypeChangeState.OneCurrentToZeroNew

                        'case 1c 1 Current 0 New
                        lJStNode.col_Caption = lOldModalityTypeName
                        lJStNode.col_ReportHeader = lOldModalityTypeName

                    Case ModalityTypeChangeState.OneCurrentToManyNew

                        'case 1a : 1 Current 1 ManyNewAvailable 
                        '1: delete the structurre
                        '2: insert Structure Node
                        '3: create journal type attachment type
                        '4 : delete old journalstructure attach
                        '5 : check journal entries.. if exists ..done (we dont need this
                        '      att type must never be deleted the heycle of the att ty is managed by the mds structure

                        If lNewModJstr IsNot Nothing Then

                            pContext.CreateRadJournalStructureAttachmentType(pContext, col_JournalAttachmentTypeID, lNewModJstr.col_Id)
                            ' The new link is written before the old one is removed, so the
                            ' attachment type always has a structure link.
                            pContext.SubmitChanges()
                            pContext.DeleteJournalStructureAttachmentType(pContext, lJStTy)
                            pContext.SubmitChanges()
                            pContext.DeleteJournalStructureNode(pContext, lJStNode)
                        End If

                    ' The current node is shared, so it stays. A new node is made for the name and
                    ' the link moves to it.
                    Case ModalityTypeChangeState.ManyCurrentToZeroNew

                        'case 1b: 1 Current 0 New 
                        '1: create new j strucure node
                        '2: create journal type attachment type
                        '3: delete old journalstructure attach
                        '5 : check journal entries.. if exists ..done (we dont need this att
                        '      type must never be deleted the heycle of the att ty is managed by the mds structure

                        lCreatedJStrNode = pContext.CreateRadJournalStructureNode(pContext, lOldModalityTypeName)
                        ' The new link uses lCreatedJStrNode.col_Id, so the node is written first.
                        pContext.SubmitChanges()

                        If lCreatedJStrNode IsNot Nothing Then
                            lChangedJStrTyNew = pContext.CreateRadJournalStructureAttachmentType(pContext, col_JournalAttachmentTypeID, lCreatedJStrNode.col_Id)
                            pContext.SubmitChanges()
                        End If

                        'deelte old : HAS TO BE THE LAST THING TO DO
                        pContext.DeleteJournalStructureAttachmentType(pContext, lJStTy)

                    ' Both nodes are shared, so neither is created or deleted. Only the link
                    ' moves.
                    Case ModalityTypeChangeState.ManyCurrentToManyNew

                        If lNewModJstr IsNot Nothing Then

                            'case 1d
                            'many to many change , newstructure alpredy exists
                            'we delete only the attachment type linkage
                            lChangedJStrTyNew = pContext.CreateRadJournalStructureAttachmentType(pContext, col_JournalAttachmentTypeID, lNewModJstr.col_Id)
                            pContext.SubmitChanges()

                            'dlete old : HAS TO BE THE LAST THING TO DO
                            pContext.DeleteJournalStructureAttachmentType(pContext, lJStTy)

                        End If

                    Case ModalityTypeChangeState.NoStateSet

                    Case ModalityTypeChangeState.NoChange

                End Select

                ' This flushes the old-link deletion queued last in the chosen case.
                pContext.SubmitChanges()

        End Select

        'change the attachment name
        'And the template due to the change in the aestation

        Dim lJAttTy As tbl_JournalAttachmentType = pContext.GetJournalAttachmentTypeById(col_JournalAttachmentTypeID)

        ' pvRef, Text and every translation name follow col_AEstation. Comparing against pvRef
        ' skips the translation loop when the station name has not changed.
        If lJAttTy.col_pvRef <> col_AEstation Then
            lJAttTy.col_pvRef = col_AEstation
            lJAttTy.col_Text = col_AEstation

            Dim lCurrent As IEnumerable(Of tbl_JournalAttachmentTypeTranslation) = pContext.GetJournalAttachmentTypeTranslationByRefId(col_JournalAttachmentTypeID)
            For Each lJATTT As tbl_JournalAttachmentTypeTranslation In lCurrent
                lJATTT.col_Name = col_AEstation
            Next

        End If

        'Syncronisation subs have to call context.submit 

    End Sub

    ''' <summary>
    ''' This returns the new attachment type id, which the caller stores in
    ''' col_JournalAttachmentTypeID. pAEstation is used as both text and pvRef, matching the update
    ''' path that keeps them equal.
    ''' </summary>
    Public Function CreateRadStructureAndAttachment(ByRef pContext As DataContext, ByVal pAEstation As String, ByVal pModalityTypeID As Integer) As Integer
        '1.) We have to create a journal type attchment type with the categorie radiolgey
        'category reference mmust be exeamination, so that the examination is saved to the table tbl radorder
        'and seens in the uc torritixjournalradexaminationsuc
        'reference id is the new id

        Dim lTableName As String = "TorritixJournalRadExaminationsUC"
        Dim lRefTable As String = "tbl_RadOrder"
        Dim lCaptionId As Integer = 9
        Dim lNewAttTy As tbl_JournalAttachmentType = Nothing

        lNewAttTy = CType(pContext, TorritixDataContext).CreateRadJournalAttachmentType(pContext, lCaptionId, lTableName, pAEstation, lRefTable, pAEstation)

        'now the new attachment has to be translated so it appears in the journal under DEU.GER under uml ducment
        'the template must be defined (for the drugn and drop to attachment editor (nothing to select, just drag and drop from uml doc to attc ed )

        'first set the text of the attc type to old value (old astation)
        CType(pContext, TorritixDataContext).CreateRadJournalAttachmentTypeTranslationAndDefinition(pContext, lNewAttTy.col_ID, pAEstation, True)

        'so.. we need to create a structure node :
        'we take the modality type name that in that itme has the status of his activation ID

        'create a journal node first

        Dim lModalityName As String = CType(pContext, TorritixDataContext).GetModalityName(pContext, pModalityTypeID)

        Dim lJStrNode As tbl_JournalStructureNode = Nothing
        lJStrNode = CType(pContext, TorritixDataContext).CreateRadJournalStructureNode(pContext, lModalityName)

        ' The link below uses lJStrNode.col_Id, so the node is written first.
        pContext.SubmitChanges()

        'so, now the structure node have to be linked with the new attachment
        Dim lNewJStTy As tbl_JournalStructureAttachmentType = Nothing
        ' This link is not submitted here. The caller's SubmitChanges writes it.
        lNewJStTy = CType(pContext, TorritixDataContext).CreateRadJournalStructureAttachmentType(pContext, lNewAttTy.col_ID, lJStrNode.col_Id)

        Return lNewAttTy.col_ID

    End Function

#End Region


#End Region


    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function


#Region "On Validate"

    Public Sub Validate() Implements Common.Bll.ILinqToSqlValidate.Validate
        ClearAllErrors()
    End Sub

    Private Sub OnValidate(ByVal action As ChangeAction)
        ' On insert and update the user id and NumberOfLevels = 1 overwrite whatever the caller
        ' set. Delete leaves the row as is.
        If (action = ChangeAction.Insert Or action = ChangeAction.Update) Then
            col_UserID = User.UserId

            col_NumberOfLevels = 1

            Validate()
            ThrowExceptionOnValidationError()
        End If
    End Sub

#End Region


End Class
