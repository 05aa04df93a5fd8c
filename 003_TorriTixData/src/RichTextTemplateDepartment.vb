Imports System.Linq
Imports System.Collections
Imports System.Windows.Forms
Imports DevExpress.XtraEditors.Controls
Imports Torritix.Security
Partial Public Class TorriTixDataContext
  Inherits System.Data.Linq.DataContext


  Partial Public NotInheritable Class RichTextTemplateDepartment
    Implements IDisposable

    ' Privat Variable zur Erkennung der redundanten Aufrufe

    ''' <summary>
    ''' Callers treat col_DepartmentID = 0 as "no row". When not exactly one row matches, an
    ''' unattached new entity is returned instead of Nothing.
    ''' </summary>
    Public Function GetTemplateDepartmentByDepartmentNameAndTemplateId(ByVal pDepartmentName As String, ByVal pTemplateId As Integer) As tbl_RTFTemplateDepartment

      Dim qry = From d In Context.tbl_RTFTemplateDepartments
                      Where d.tbl_Department.col_Department = pDepartmentName And _
                              d.col_TemplateID = pTemplateId Select d
      ' Es darf nur eine Zeile geben 
      ' Wird kein Datensatz lerr gefunden kann die komplette Zeile wegen der Datenbank änderung für neue Zeilen geholt werden 
      If qry.Count = 1 Then
        ' Count and Single each send their own query to the database.
        Return qry.Single
      Else

        Dim vTemplateDepartment As New tbl_RTFTemplateDepartment
        Return vTemplateDepartment
      End If

    End Function

    ' Holt direkt die ID einer Abteilung anhand des Abteilungsnamens
    Public Function GetDepartmentIdByDepartmentName(ByVal pDepartmentName As String) As Integer

      ' The name is compared exactly. SingleOrDefault gives 0
      ' when no department matches and throws when several do.
      Dim qry = From d In Context.tbl_Departments
                Where d.col_Department = pDepartmentName Select
                  d.col_ID

      Return qry.SingleOrDefault()

    End Function


    ''' <summary>
    ''' This only queues the insert or delete, and nothing is saved until the context's
    ''' SubmitChanges. Indeterminate is handled like unchecked.
    ''' </summary>
    Public Sub AddTemplateDepartment(ByVal pChecked As CheckState, ByVal pDepartmentName As String, ByVal pTemplateId As Integer)

      Dim vTemplateDepartment As tbl_RTFTemplateDepartment = Me.GetTemplateDepartmentByDepartmentNameAndTemplateId(pDepartmentName, pTemplateId)

      If pChecked = CheckState.Checked Then
        ' A row is inserted only when none exists, so checking an already allowed department adds
        ' no duplicate.
        If vTemplateDepartment.col_DepartmentID = 0 Then

          Dim vNewTemplateDepartment As New tbl_RTFTemplateDepartment
          With vNewTemplateDepartment
            .col_DepartmentID = Me.GetDepartmentIdByDepartmentName(pDepartmentName)
            .col_TemplateID = pTemplateId
            .col_UserID = User.UserId
          End With
          Context.tbl_RTFTemplateDepartments.InsertOnSubmit(vNewTemplateDepartment)

        End If
      Else
        If vTemplateDepartment.col_DepartmentID <> 0 Then
          Context.tbl_RTFTemplateDepartments.DeleteOnSubmit(vTemplateDepartment)
        End If
      End If

    End Sub

    Public Sub AddTemplateDepartmentsFromCheckBoxList(ByVal pCheckListItems As CheckedListBoxItemCollection, ByVal pTemplateId As Integer)

      Dim lbItem As CheckedListBoxItem
      For Each lbItem In pCheckListItems
        Dim vDepartmentName As String = CStr(lbItem.Value)
        Dim vTemplateDepartment As tbl_RTFTemplateDepartment = Me.GetTemplateDepartmentByDepartmentNameAndTemplateId(vDepartmentName, pTemplateId)

        If lbItem.CheckState = CheckState.Checked Then
          If vTemplateDepartment.col_DepartmentID = 0 Then

            Dim vNewTemplateDepartment As New tbl_RTFTemplateDepartment
            With vNewTemplateDepartment
              .col_DepartmentID = Me.GetDepartmentIdByDepartmentName(vDepartmentName)
              .col_TemplateID = pTemplateId
              .col_UserID = User.UserId
            End With
            Context.tbl_RTFTemplateDepartments.InsertOnSubmit(vNewTemplateDepartment)

          End If
        Else
          If vTemplateDepartment.col_DepartmentID <> 0 Then
            Context.tbl_RTFTemplateDepartments.DeleteOnSubmit(vTemplateDepartment)
          End If
        End If
      Next
      ' Saved before propagating, so the parent's new settings are stored when they are copied to
      ' its children.
      Context.SubmitChanges()

      ' load the child nodes and set them to the new parent settings
      If Not Me.SetChildTemplateDepartmentSettingsToParentsSettings(pTemplateId) Then
        Throw New InvalidOperationException("Department settings could not be copied to the child templates.")
      End If

    End Sub

    ''' <summary>
    ''' Inserts without checking for existing rows. Callers clear the target first, as
    ''' SetChildTemplateDepartmentSettingsToParentsSettings does.
    ''' </summary>
    Public Sub AddTemplateDepartmentSettingsFromOtherTemplate(ByVal pCopyToTemplateId As Integer, ByVal pCopyFromTemplateId As Integer)

      Dim vToCopySettings = Me.GetDepartmentsByTemplateId(pCopyFromTemplateId)

      For idx As Integer = 0 To vToCopySettings.Count - 1

        Dim vNewTemplateDepartment As New tbl_RTFTemplateDepartment
        With vNewTemplateDepartment
          .col_DepartmentID = vToCopySettings(idx).col_DepartmentID
          .col_TemplateID = pCopyToTemplateId
          .col_UserID = User.UserId
        End With
        Context.tbl_RTFTemplateDepartments.InsertOnSubmit(vNewTemplateDepartment)

      Next
      Context.SubmitChanges()

    End Sub

    ''' <summary>
    ''' Unlike the Integer overload, this does not submit. The rows are also added to the template's
    ''' own collection and are saved with the caller's SubmitChanges.
    ''' </summary>
    Public Sub AddTemplateDepartmentSettingsFromOtherTemplate(ByVal pTemplateEntity As tbl_RTFTemplateMetaData, ByVal pCopyFromTemplateId As Integer)

      Dim vToCopySettings = Me.GetDepartmentsByTemplateId(pCopyFromTemplateId)

      For idx As Integer = 0 To vToCopySettings.Count - 1
        Dim VNewTemplateDepartment As New tbl_RTFTemplateDepartment
        Context.tbl_RTFTemplateDepartments.InsertOnSubmit(VNewTemplateDepartment)
        With VNewTemplateDepartment
          .col_DepartmentID = vToCopySettings(idx).col_DepartmentID
          .col_TemplateID = pTemplateEntity.col_ID
          .col_UserID = User.UserId
        End With
        pTemplateEntity.tbl_RTFTemplateDepartments.Add(VNewTemplateDepartment)
      Next

    End Sub

    ''' <summary>
    ''' Always returns True. A failing SubmitChanges throws to the caller.
    ''' </summary>
    Public Function DeleteTemplateDepartmentsById(ByVal pTemplateId As Integer) As Boolean

      Dim vDepartmentsToDelete = GetDepartmentsByTemplateId(pTemplateId)
      Context.tbl_RTFTemplateDepartments.DeleteAllOnSubmit(vDepartmentsToDelete)
      Context.SubmitChanges()
      Return True

    End Function

    ' Diese Prozedur wird beim hinzufügen und auch verschieben einer vorlage aufgerufen
    Public Function DeleteTemplateDepartmentsByTemplateEntity(ByVal pTemplateEntity As tbl_RTFTemplateMetaData) As Boolean

      ' This only queues the deletes, so the caller must submit.
      Dim qry = From d In Context.tbl_RTFTemplateDepartments
                Where d.col_TemplateID = pTemplateEntity.col_ID Select d

      Context.tbl_RTFTemplateDepartments.DeleteAllOnSubmit(qry)
      Return True

    End Function


    ' Löscht alle Child Einstellungen
    Public Function DeleteChildTemplateDepartmentSettings(ByVal pTemplateParentId As Integer) As Boolean

      ' Matches settings of templates whose col_ParentRowID is the given id, one level deep.
      ' Returns False instead of throwing if saving fails.
      Dim qry = From d In Context.tbl_RTFTemplateDepartments
          Where d.tbl_RTFTemplateMetaData.col_ParentRowID = pTemplateParentId Select d

      Context.tbl_RTFTemplateDepartments.DeleteAllOnSubmit(qry)

      Try
        Context.SubmitChanges()
        Return True
      Catch ex As Exception
        Return False
      End Try

    End Function

    ' Löscht die alten Einstellungen der Abteilung und kopiert die Einstellungen der Elternvorlage
    Public Function SetChildTemplateDepartmentSettingsToParentsSettings(ByVal pTemplateParentId As Integer) As Boolean
      ' Every delete and copy submits on its own. A failure therefore returns False while the
      ' children handled earlier stay saved.
      Try

        ' Alle Child Einstellungen der Vorlage holen
        Dim qryTemplates = Context.RichText.RichTextTemplateMetaData.GetAllTemplateFolderChildren(pTemplateParentId)
        ' Die Child Abteilungen bekommen die selben Einstellungen wie die Parent Vorlage
        For idx As Integer = 0 To qryTemplates.Count - 1

          ' Alle Einstellungen der Vorlage löschen
          DeleteTemplateDepartmentsById(qryTemplates.ElementAtOrDefault(idx).col_ID)
          ' Die Einstellungen der Parent des Ordners kopieren und in die DB Einstellungs Tabelle schreiben
          AddTemplateDepartmentSettingsFromOtherTemplate(qryTemplates.ElementAtOrDefault(idx).col_ID, pTemplateParentId)
          ' Runs after the copy so that this child's new settings are the source for its own
          ' children.
          If Not SetChildTemplateDepartmentSettingsToParentsSettings(qryTemplates.ElementAtOrDefault(idx).col_ID) Then Return False

        Next
        Return True

      Catch ex As Exception
        Return False
      End Try

    End Function


#Region " Fremd Funktionen "


    ''' <summary>
    ''' Lines without a department are shared and are returned for every department. The query is
    ''' deferred and runs on enumeration, so the context must not be disposed before then. On SQL
    ''' Server nulls sort first, so the shared lines come before the department's own.
    ''' </summary>
    Public Function GetPriceLinesByDepartment(ByVal pDepartmentId As Integer) As IEnumerable(Of tbl_PriceJournal)

      Dim qry = From p In Context.tbl_PriceJournals
                Where (p.col_DepartmentID = pDepartmentId Or p.col_DepartmentID Is Nothing) _
                 Order By p.col_DepartmentID, p.col_PriceText Select p

      Return qry

    End Function


#End Region



    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Protected Sub Dispose(ByVal disposing As Boolean)
      If Not Me.disposedValue Then
        If disposing Then
          If Not Context Is Nothing Then
            Context.Dispose()
            Context = Nothing
          End If
          If Not SecurityDeletesDictionary Is Nothing Then
            SecurityDeletesDictionary = Nothing
          End If

        End If

      End If
      ' Set even when disposing is False, so later calls do nothing.
      Me.disposedValue = True
    End Sub

    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
      ' Ändern Sie diesen Code nicht. Fügen Sie oben in der Bereinigungsmethode Dispose(ByVal disposing As Boolean) Bereinigungscode ein.
      Dispose(True)
    End Sub

  End Class
End Class
