' Defines two classes nested in the partial TorriTixDataContext for searching RadOrder records,
' and declares fields on the partial m_RichText class. RadOrderSearchResults is a flat row with
' one property per displayed column. RadOrderSearchCriteria collects filter values from loosely
' typed inputs such as strings or boxed objects. Each of its Add…IfValid methods sets one filter
' field and overwrites any earlier value. Input that does not convert sets the field to Nothing
' instead of throwing, so callers can pass raw values without checking them first.
Imports Torritix.Common
Imports Torritix.Utility
Imports Torritix.Common.DevTypes
Imports Torritix.Common.Utils

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext


    ''' <summary>
    ''' Holds one search row: every ID, date and status column is nullable, so a row can carry
    ''' Nothing where a value is absent instead of a default like 0 or DateTime.MinValue.
    ''' </summary>
    Public Class RadOrderSearchResults
        Public Property col_ID As Integer?
        Public Property ColCustomer As String
        Public Property ColAnimalName As String
        Public Property ColAccessionNumber As String
        Public Property ColAnimalBreedID As Integer?
        Public Property ColOrderedByUserID As Integer?
        Public Property ColAnsweredByUserID As Integer?
        Public Property ColOrderDate As DateTime?
        Public Property ColResultDate As DateTime?
        Public Property ColRadOrderStatusEnumID As Integer?
        Public Property ColJournalID As Integer?
        Public Property ColJournalAttachmentTypeID As Integer?
    End Class

    ''' <summary>
    ''' Each filter is a public field that the Add…IfValid methods below can set, and callers can
    ''' also assign it directly. A filter left as Nothing has no value, which is how the methods
    ''' mark bad input. The class inherits Common.Bll.SearchCriteria.
    ''' </summary>
    Public Class RadOrderSearchCriteria
        Inherits Common.Bll.SearchCriteria

        Public RadOrderId As Integer?
        Public OrderedByUserId As Integer?
        Public AnsweredByUserId As Integer?
        Public JournalAttachmentTypeId As Integer?
        Public CustomerId As Integer?
        Public AnimalId As Integer?

        ''' <summary>
        ''' This operator and its two dates are set together by AddCreatedDateIfValid through
        ''' ConvertDateCriteriaValuesIfValid, the only place in this class that assigns them.
        ''' </summary>
        Public CreatedDateOperator As ComparativeOperators?
        Public CreatedDate1 As DateTime?
        Public CreatedDate2 As DateTime?

        ''' <summary>
        ''' The result-date operator and dates work the same way as the created-date trio, but they
        ''' are filled through AddResultDateIfValid.
        ''' </summary>
        Public ResultDateOperator As ComparativeOperators?
        Public ResultDate1 As DateTime?
        Public ResultDate2 As DateTime?

        ''' <summary>
        ''' ExcludeStatus starts False and changes only through AddExcludeStatus or a direct
        ''' assignment. It keeps its value even when AddRadOrderStatusIfValid clears Status.
        ''' </summary>
        Public Status As RadOrderStatus?
        Public ExcludeStatus As Boolean = False
        ''' <summary>
        ''' Parses text into RadOrderId. For example, "42" gives 42. Nothing or "" gives Nothing.
        ''' "4x" and "99999999999", which overflows Int32, fail TryParse and also give Nothing.
        ''' </summary>
        Public Sub AddRadOrderIdIfValid(ByVal pRadOrderId As String)
            If String.IsNullOrEmpty(pRadOrderId) Then
                RadOrderId = Nothing
            Else
                ' The starting 0 is never used as a result: TryParse overwrites it, and the field
                ' is assigned only when parsing succeeds.
                Dim _xRadOrderId As Integer = 0
                If Integer.TryParse(pRadOrderId, _xRadOrderId) Then
                    RadOrderId = _xRadOrderId
                Else
                    RadOrderId = Nothing
                End If
            End If
        End Sub

        ''' <summary>
        ''' Passes the raw operator and both raw dates, together with this instance's three
        ''' created-date fields, to ConvertDateCriteriaValuesIfValid, which decides what ends up in
        ''' those fields.
        ''' </summary>
        Public Sub AddCreatedDateIfValid(ByVal pCreatedDateOperator As Object, ByVal pCreatedDate1 As Object, ByVal pCreatedDate2 As Object)
            ConvertDateCriteriaValuesIfValid(pCreatedDateOperator, pCreatedDate1, pCreatedDate2, _
             Me.CreatedDateOperator, Me.CreatedDate1, Me.CreatedDate2)
        End Sub

        ''' <summary>
        ''' Same conversion as AddCreatedDateIfValid, but it targets the three result-date fields.
        ''' </summary>
        Public Sub AddResultDateIfValid(ByVal pResultDateOperator As Object, ByVal pResultDate1 As Object, ByVal pResultDate2 As Object)
            ConvertDateCriteriaValuesIfValid(pResultDateOperator, pResultDate1, pResultDate2, _
             Me.ResultDateOperator, Me.ResultDate1, Me.ResultDate2)
        End Sub

        ''' <summary>
        ''' Only a boxed Integer passes the TypeOf test. A boxed Long 5, a Short, the string "5" or
        ''' Nothing all clear OrderedByUserId instead of being converted.
        ''' </summary>
        Public Sub AddOrderedByUserIdIfValid(ByVal pUserId As Object)
            If TypeOf (pUserId) Is Integer Then
                Me.OrderedByUserId = CType(pUserId, Integer)
            Else
                Me.OrderedByUserId = Nothing
            End If
        End Sub
        ''' <summary>
        ''' Uses the same exact-Integer rule as AddOrderedByUserIdIfValid, applied to
        ''' AnsweredByUserId.
        ''' </summary>
        Public Sub AddAnsweredByUserIdIfValid(ByVal pUserId As Object)
            If TypeOf (pUserId) Is Integer Then
                Me.AnsweredByUserId = CType(pUserId, Integer)
            Else
                Me.AnsweredByUserId = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Accepts either a RadOrderStatus value or a boxed Integer. A RadOrderStatus passes the
        ''' first test as it is. An Integer is compared with the five listed members, so its value
        ''' must equal one of them to be kept.
        ''' </summary>
        Public Sub AddRadOrderStatusIfValid(ByVal pRadOrderStatus As Object)
            If TypeOf pRadOrderStatus Is RadOrderStatus Then
                Status = CType(pRadOrderStatus, RadOrderStatus)
            ElseIf TypeOf pRadOrderStatus Is Integer Then
                ' The Select compares the raw number with each member's underlying value and then
                ' assigns the typed member. A number outside the listed members, such as one that
                ' matches no member, falls to Case Else.
                Select Case CType(pRadOrderStatus, Integer)
                    Case RadOrderStatus.New_OrderGenerated
                        Status = RadOrderStatus.New_OrderGenerated
                    Case RadOrderStatus.Results_OrderGenerated
                        Status = RadOrderStatus.Results_OrderGenerated
                    Case RadOrderStatus.Ordered
                        Status = RadOrderStatus.Ordered
                    Case RadOrderStatus.Reported
                        Status = RadOrderStatus.Reported
                    Case RadOrderStatus.Canceled_OrderGenerated
                        Status = RadOrderStatus.Canceled_OrderGenerated
                    ' Any unlisted Integer clears Status, so a stale earlier status cannot remain
                    ' after bad input.
                    Case Else
                        Status = Nothing
                End Select
            Else
                ' Other types, such as the string "Ordered" or a boxed Long, clear Status as well.
                Status = Nothing
            End If
        End Sub

        ''' <summary>
        ''' A boxed Integer sets CustomerId. Anything else, including Nothing or numeric text,
        ''' clears it.
        ''' </summary>
        Public Sub AddCustomerIdIfValid(ByVal pCustomerId As Object)
            If TypeOf (pCustomerId) Is Integer Then
                Me.CustomerId = CType(pCustomerId, Integer)
            Else
                Me.CustomerId = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Follows the same exact-Integer rule for AnimalId: for example, a boxed Integer 7 sets 7,
        ''' and the string "7" sets Nothing.
        ''' </summary>
        Public Sub AddAnimalIdIfValid(ByVal pAnimalId As Object)
            If TypeOf (pAnimalId) Is Integer Then
                Me.AnimalId = CType(pAnimalId, Integer)
            Else
                Me.AnimalId = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Unlike the other Add methods, this one does no checking. It simply stores the flag, and
        ''' because Boolean is not nullable the flag always has a value.
        ''' </summary>
        Public Sub AddExcludeStatus(ByVal pExcludeSelectedStatus As Boolean)
            ExcludeStatus = pExcludeSelectedStatus
        End Sub
        ''' <summary>
        ''' A boxed Integer sets JournalAttachmentTypeId. Any other input clears it to Nothing.
        ''' </summary>
        Public Sub AddJournalAttachmentTypeIdIfValid(ByVal pJournalAttachmentTypeId As Object)
            If TypeOf (pJournalAttachmentTypeId) Is Integer Then
                Me.JournalAttachmentTypeId = CType(pJournalAttachmentTypeId, Integer)
            Else
                Me.JournalAttachmentTypeId = Nothing
            End If
        End Sub
    End Class


#If False Then
    Public NotInheritable Class JournalController
        Public WithEvents Journal As MedicalRecord
        Public WithEvents MedicalRecord As MedicalRecord
        Public WithEvents JournalStatus As JournalStatus
        Public WithEvents JournalAttachment As JournalAttachment
        Public WithEvents JournalAttachmentType As JournalAttachmentType

        Public Sub New(ByVal pDbContext As TorriTixDataContext)
            Me.Journal = New MedicalRecord(pDbContext)
            Me.MedicalRecord = New MedicalRecord(pDbContext)
            Me.JournalStatus = New JournalStatus(pDbContext)
            Me.JournalAttachment = New JournalAttachment(pDbContext)
            Me.JournalAttachmentType = New JournalAttachmentType(pDbContext)
        End Sub
    End Class

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Public NotInheritable Class m_MedicalRecords
        Public WithEvents MedicalRecord As MedicalRecord
        Public WithEvents NavigationSchemas As m_NavigationSchemas
        Public WithEvents ChangeLogHelp As ChangeLogHelp
        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Me.MedicalRecord = New MedicalRecord(DbContext)
            Me.NavigationSchemas = New m_NavigationSchemas(DbContext)
        End Sub

        Public Sub DiscardInsertsAndDeletes(ByVal data As System.Data.Linq.DataContext)
            Dim changes As System.Data.Linq.ChangeSet
            changes = data.GetChangeSet()

            ' discard inserted objects
            For Each obj In changes.Inserts
                data.GetTable(obj.GetType).DeleteOnSubmit(obj)
            Next

            ' restore deleted objects
            For Each obj In changes.Deletes
                data.GetTable(obj.GetType).InsertOnSubmit(obj)
            Next

        End Sub

        Public Sub DiscardUpdates(ByVal data As System.Data.Linq.DataContext)
            Dim changes As System.Data.Linq.ChangeSet
            changes = data.GetChangeSet()

            ' Reload list of objects from database to discard unwanted changes. 
            Dim done As New List(Of System.Data.Linq.ITable)
            For Each obj In changes.Updates
                Dim table = data.GetTable(obj.GetType)
                If done.Contains(table) Then Continue For
                done.Add(table)
                data.Refresh(System.Data.Linq.RefreshMode.OverwriteCurrentValues, table)
            Next
        End Sub
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
        Public NotInheritable Class m_NavigationSchemas
            Public WithEvents Schemas As LayoutSchema
            Public WithEvents Nodes As m_NavigationNodes
            Public WithEvents Departments As m_SchemaDepartments
            Public Sub New(ByVal DbContext As TorriTixDataContext)
                Me.Schemas = New LayoutSchema(DbContext)
                Me.Nodes = New m_NavigationNodes(DbContext)
                Me.Departments = New m_SchemaDepartments(DbContext)
            End Sub

            <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
            Public NotInheritable Class m_SchemaDepartments
                Public WithEvents Department As SchemaDepartment
                Public Sub New(ByVal DbContext As TorriTixDataContext)
                    Me.Department = New SchemaDepartment(DbContext)
                End Sub
            End Class

            <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
            Public NotInheritable Class m_NavigationNodes
                Public WithEvents Node As SchemaNode
                Public WithEvents AssociatedAttachments As m_AssociatedAttachments
                Public Sub New(ByVal DbContext As TorriTixDataContext)
                    Me.Node = New SchemaNode(DbContext)
                    Me.AssociatedAttachments = New m_AssociatedAttachments(DbContext)
                End Sub

                <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
                Public NotInheritable Class m_AssociatedAttachments
                    Public WithEvents Attachment As AssociatedAttachmentType
                    Public Sub New(ByVal DbContext As TorriTixDataContext)
                        Me.Attachment = New AssociatedAttachmentType(DbContext)
                    End Sub
                End Class
            End Class
        End Class
    End Class
#End If

    Partial Public NotInheritable Class m_RichText
        Implements IDisposable
        ''' <summary>
        ''' These fields are declared WithEvents, so methods of m_RichText can handle their events
        ''' through Handles clauses. Assigning a new object to a field moves those handlers from the
        ''' old object to the new one.
        ''' </summary>
        Public WithEvents RichTextTemplateDepartment As RichTextTemplateDepartment
        Public WithEvents RichTextTemplateContent As RichTextTemplateContent
        Public WithEvents RichTextTemplateMetaData As RichTextTemplateMetaData
    End Class

End Class
