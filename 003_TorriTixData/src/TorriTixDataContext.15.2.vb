Imports System.Data.Linq
Imports Torritix.Security

Partial Public Class TorriTixDataContext
   Inherits DataContext

    Partial NotInheritable Public Class RichTextTemplateContent
    End Class

#If False Then
    Partial NotInheritable Public Class RichTextTemplateDepartment

        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub

        Function GetAllDepartments() As IEnumerable(Of tbl_Department)
            Dim Departments As IEnumerable(Of tbl_Department) = From d In Context.tbl_Departments Order By d.col_Department Select d
            ' Distinct compares entity objects, and the context returns one object per row.
            Return Departments.Distinct
        End Function

        Function GetTemplateDepartments() As IEnumerable(Of tbl_RTFTemplateDepartment)
            Return (From d In Context.tbl_RTFTemplateDepartments Select d).AsEnumerable
        End Function

        Function GetDepartmentsByTemplateId(ByVal pTemplateId As Integer) As IEnumerable(Of tbl_RTFTemplateDepartment)
            Return (From d In Context.tbl_RTFTemplateDepartments Where d.col_TemplateID = pTemplateId Order By d.tbl_Department.col_Department Select d).AsEnumerable
        End Function

        ''' <summary>
        ''' Names are in alphabetical order because GetDepartmentsByTemplateId sorts them.
        ''' </summary>
        Function GetDepartmentsAsCommaDelimitedStringByTemplateId(ByVal pTemplateId As Integer) As String
            GetDepartmentsAsCommaDelimitedStringByTemplateId = String.Empty
            For Each Item As tbl_RTFTemplateDepartment In GetDepartmentsByTemplateId(pTemplateId)
                ' The separator goes in only after the first name, so two links give "A, B". No
                ' links give an empty string.
                If GetDepartmentsAsCommaDelimitedStringByTemplateId <> String.Empty Then GetDepartmentsAsCommaDelimitedStringByTemplateId &= ", "
                GetDepartmentsAsCommaDelimitedStringByTemplateId &= Item.tbl_Department.col_Department
            Next
        End Function

        Function GetDepartmentsAsArrayByTemplateId(ByVal pTemplateId As Integer) As String()
            Return (From d In Context.tbl_RTFTemplateDepartments Where d.col_TemplateID = pTemplateId Order By d.tbl_Department.col_Department Select d.tbl_Department.col_Department).ToArray
        End Function
        ''' <summary>
        ''' Overview--tbl_RTFTemplateDepartments holds all of the associations between templates and departments.
        ''' If the ID column doesn't exist?  Filter by DepartmentName and TemplateId.
        ''' </summary>
        Function GetTemplateDepartmentByDepartmentNameAndTemplateId(ByVal pDepartmentName As String, ByVal pTemplateId As Integer) As tbl_RTFTemplateDepartment
            ' Exactly one match returns the stored link. No match, or more than one, returns a new
            ' unsaved entity with default column values. Callers read that as "no link".
            Dim RTFTemplateDepartments As IEnumerable(Of tbl_RTFTemplateDepartment) = (From d In Context.tbl_RTFTemplateDepartments Where d.tbl_Department.col_Department = pDepartmentName And d.col_TemplateID = pTemplateId)
            ' Count and Single each run the query, so this takes two round trips.
            If RTFTemplateDepartments.Count = 1 Then
                Return RTFTemplateDepartments.Single
            Else
                Return New tbl_RTFTemplateDepartment
            End If
        End Function

        Function GetDepartmentIdByDepartmentName(ByVal pDepartmentName As String) As Integer
            ' The name is compared exactly. SingleOrDefault gives 0 when no
            ' department matches and throws when more than one does.
            Return (From d In Context.tbl_Departments Where d.col_Department = pDepartmentName Select d.col_ID).SingleOrDefault
        End Function

        ''' <summary>
        ''' Only queues the insert or delete. The caller must call SubmitChanges.
        ''' </summary>
        Sub AddTemplateDepartment(ByVal pChecked As System.Windows.Forms.CheckState, ByVal pDepartmentName As String, ByVal pTemplateId As Integer)
            Dim TemplateDepartment As tbl_RTFTemplateDepartment = GetTemplateDepartmentByDepartmentNameAndTemplateId(pDepartmentName, pTemplateId)
            If pChecked = System.Windows.Forms.CheckState.Checked Then
                ' A missing link comes back as a blank entity whose DepartmentID is the default,
                ' so this test means "not linked yet".
                If TemplateDepartment.col_DepartmentID = Nothing Then
                    Dim NewTemplateDept As New tbl_RTFTemplateDepartment
                    With NewTemplateDept
                        .col_DepartmentID = GetDepartmentIdByDepartmentName(pDepartmentName)
                        .col_TemplateID = pTemplateId
                        ' Records the current user as the creator of the link.
                        .col_UserID = Security.User.UserId
                    End With
                    Context.tbl_RTFTemplateDepartments.InsertOnSubmit(NewTemplateDept)
                End If
            Else
                If TemplateDepartment.col_DepartmentID <> Nothing Then ' Items in list have already been checked, but it's possible we get some error during the unchecking and we don't want to double delete a row
                    Context.tbl_RTFTemplateDepartments.DeleteOnSubmit(TemplateDepartment)
                End If
            End If
        End Sub
        ''' <summary>
        ''' This sub takes a list of items and checkstates to decide if a checkListItem has been checked or not.  
        ''' If an item HAS been checked, we make the decision if it ALREADY exists in the DB (we don't want to replicate it) or if we need
        ''' to add it to the DB.  If an item HAS NOT been checked, (the inverse of checked) we check to see whether it needs to be deleted at all.
        ''' 
        ''' Then we submit the changes to the DB--once we're finished
        ''' </summary>
        Sub AddTemplateDepartmentsFromCheckBoxList(ByVal pCheckListItems As DevExpress.XtraEditors.Controls.CheckedListBoxItemCollection, ByVal pTemplateId As Integer)
            For Each Item As DevExpress.XtraEditors.Controls.CheckedListBoxItem In pCheckListItems
                Dim DepartmentName As String = CType(Item.Value, String)
                ' Each lookup reads the database, which does not yet hold rows queued earlier in
                ' this loop.
                Dim TemplateDept As tbl_RTFTemplateDepartment = GetTemplateDepartmentByDepartmentNameAndTemplateId(DepartmentName, pTemplateId)
                If Item.CheckState = System.Windows.Forms.CheckState.Checked Then
                    If TemplateDept.col_DepartmentID = Nothing Then
                        Dim NewTemplateDept As New tbl_RTFTemplateDepartment
                        With NewTemplateDept
                            .col_DepartmentID = GetDepartmentIdByDepartmentName(DepartmentName)
                            .col_TemplateID = pTemplateId
                            .col_UserID = Security.User.UserId
                        End With
                        Context.tbl_RTFTemplateDepartments.InsertOnSubmit(NewTemplateDept)
                    End If
                Else
                    If TemplateDept.col_DepartmentID <> Nothing Then ' Items in list have already been checked, but it's possible we get some error during the unchecking and we don't want to double delete a row
                        Context.tbl_RTFTemplateDepartments.DeleteOnSubmit(TemplateDept)
                    End If
                End If
            Next
            ' Must run before the propagation below, because children copy the parent's links by
            ' querying the database, and unsaved changes would not be seen.
            Context.SubmitChanges()
            If Not SetChildTemplateDepartmentSettingsToParentsSettings(pTemplateId) Then
                Throw New InvalidOperationException("Department settings could not be copied to the child templates.")
            End If
        End Sub
        ''' <summary>
        ''' Variables in use:
        ''' pCopyFromTemplateId - If we have a specific template ID (not a folder), we want to be able to copy the department settings 
        ''' of said template to theoretically any other template.  In this sub, we take the template ID we're currently editing and 
        ''' copy to it the contents of the pCopyFromTemplateID.
        ''' </summary>
        Sub AddTemplateDepartmentSettingsFromOtherTemplate(ByVal pCopyToTemplateId As Integer, ByVal pCopyFromTemplateId As Integer)
            ' Deferred query. Count and each ElementAtOrDefault(i) run it against the database
            ' again.
            Dim CopyFroms As IEnumerable(Of tbl_RTFTemplateDepartment) = GetDepartmentsByTemplateId(pCopyFromTemplateId)
            For i As Integer = 0 To CopyFroms.Count - 1
                Dim CopyTo As New tbl_RTFTemplateDepartment
                With CopyTo
                    .col_DepartmentID = CopyFroms.ElementAtOrDefault(i).col_DepartmentID
                    .col_TemplateID = pCopyToTemplateId
                    .col_UserID = Security.User.UserId
                End With
                Context.tbl_RTFTemplateDepartments.InsertOnSubmit(CopyTo)

            Next
            Context.SubmitChanges()
        End Sub
        ''' <summary>
        ''' same as above but used in a different context to facilitate 1800 template copys.
        ''' pTemplateEntity - The new template entity, into which we want to copy a set of parameters
        ''' pCopyFromTemplateId - The template ID from which the parameters will be copied from
        ''' </summary>
        ''' <param name="pTemplateEntity">the new template entity</param>
        ''' <param name="pCopyFromTemplateId">the ID of the template which is going to be copied from</param>
        Sub AddTemplateDepartmentSettingsFromOtherTemplate(ByVal pTemplateEntity As tbl_RTFTemplateMetaData, ByVal pCopyFromTemplateId As Integer)
            ' Nothing is saved here. The rows are queued and added to the entity's collection, and
            ' the caller's SubmitChanges stores them.
            Dim CopyFroms As IEnumerable(Of tbl_RTFTemplateDepartment) = GetDepartmentsByTemplateId(pCopyFromTemplateId)
            For i As Integer = 0 To CopyFroms.Count - 1
                Dim CopyTo As New tbl_RTFTemplateDepartment
                Context.tbl_RTFTemplateDepartments.InsertOnSubmit(CopyTo)
                With CopyTo
                    .col_DepartmentID = CopyFroms.ElementAtOrDefault(i).col_DepartmentID
                    .col_TemplateID = pTemplateEntity.col_ID
                    .col_UserID = Security.User.UserId
                End With
                ' Adding to the entity's collection ties each row to the template entity itself,
                ' not only through col_TemplateID.
                pTemplateEntity.tbl_RTFTemplateDepartments.Add(CopyTo)
            Next
        End Sub

        ''' <summary>
        ''' Variables in use:
        ''' pTemplateId - The Id of a given RTFTemplate used.
        ''' </summary>
        ''' <returns>always returns True</returns>
        Function DeleteTemplateDepartmentsById(ByVal pTemplateId As Integer) As Boolean
            Dim DepartmentsToDelete As IEnumerable(Of tbl_RTFTemplateDepartment) = GetDepartmentsByTemplateId(pTemplateId)
            Context.tbl_RTFTemplateDepartments.DeleteAllOnSubmit(DepartmentsToDelete)
            ' Writes one change-log entry per template, not one per deleted link.
            Context.RichText.ChangeLogHelp.InsertChangeLogHelp(pTemplateId, "tbl_RTFTemplateDepartment", User.UserId, Now)
            Context.SubmitChanges()
            Return True
        End Function

        ''' <summary>
        ''' Queues the deletes and the log entry without submitting. The caller must call
        ''' SubmitChanges.
        ''' </summary>
        Function DeleteTemplateDepartmentsByTemplateEntity(ByVal pTemplateEntity As tbl_RTFTemplateMetaData) As Boolean
            Dim DepartmentsToDelete As IEnumerable(Of tbl_RTFTemplateDepartment) = (From d In Context.tbl_RTFTemplateDepartments Where d.col_TemplateID = pTemplateEntity.col_ID Select d)
            Context.tbl_RTFTemplateDepartments.DeleteAllOnSubmit(DepartmentsToDelete)
            Context.RichText.ChangeLogHelp.InsertChangeLogHelp(pTemplateEntity.col_ID, "tbl_RTFTemplateDepartment", User.UserId, Now)
            Return True
        End Function

        Function DeleteChildTemplateDepartmentSettings(ByVal pTemplateParentId As Integer) As Boolean
            ' This is a deferred query. The loop below runs it again and still finds the rows,
            ' because the deletes are not submitted until afterwards.
            Dim ChildDepartmentsToDelete As IEnumerable(Of tbl_RTFTemplateDepartment) = (From ctd In Context.tbl_RTFTemplateDepartments Where ctd.tbl_RTFTemplateMetaData.col_ParentRowID = pTemplateParentId Select ctd)
            Context.tbl_RTFTemplateDepartments.DeleteAllOnSubmit(ChildDepartmentsToDelete)
            '---- log each child template department we want to delete to the change log
            For Each item As tbl_RTFTemplateDepartment In ChildDepartmentsToDelete
                ' Logs each link's own ID, whereas the other delete methods log the template ID
                ' once.
                Context.RichText.ChangeLogHelp.InsertChangeLogHelp(item.col_ID, "tbl_RTFTemplateDepartment", User.UserId, Now)
            Next
            ' Only the submit is guarded. A failure returns False instead of throwing.
            Try
                Context.SubmitChanges()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' This is really a helper method, not necessary for all changes to child settings based on changes in parent, but 
        ''' it works well when a template is moved into a folder which is accessible to different departments than those which
        ''' may have access to the originating folder.
        ''' </summary>
        Function SetChildTemplateDepartmentSettingsToParentsSettings(ByVal pTemplateParentId As Integer) As Boolean
            ' Runs depth first through the folder tree: each child gets the parent's links, then
            ' its own children get the child's links. Each child's links are replaced and saved
            ' before recursing, because the grandchildren copy from the child's rows as stored in
            ' the database. A failure partway returns False, and the children already done stay
            ' changed.
            Try
                Dim FolderChildren As IEnumerable(Of tbl_RTFTemplateMetaData) = Context.RichText.RichTextTemplateMetaData.GetAllTemplateFolderChildren(pTemplateParentId)
                For i As Integer = 0 To FolderChildren.Count - 1
                    ' Delete children department settings
                    DeleteTemplateDepartmentsById(FolderChildren.ElementAtOrDefault(i).col_ID)
                    ' Create new children department settings based on Parent departments settings.
                    AddTemplateDepartmentSettingsFromOtherTemplate(FolderChildren.ElementAtOrDefault(i).col_ID, pTemplateParentId)
                    ' Pass child template Id as parent and iterate through Department settings
                    If Not SetChildTemplateDepartmentSettingsToParentsSettings(FolderChildren.ElementAtOrDefault(i).col_ID) Then Return False

                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class
#End If
End Class
