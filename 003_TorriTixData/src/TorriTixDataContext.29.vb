' Extends the LINQ to SQL context TorriTixDataContext with nested helper classes. Most of them
' keep the context they are given and run their queries and changes through it. VarForm and
' WsTransfer fetch single rows by ID, and VarFormController builds two helpers on one shared
' context so both see the same tracked rows. RichTextTemplateSpecies copies template species rows
' from one template to another and pushes a parent's set down through its child templates,
' submitting after each delete and each copy. RichTextTemplateSpecies and RichTextTemplatePrices
' dispose the context they hold, so that context must not be used by anyone after either helper is
' disposed.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraScheduler
Imports Torritix.Common
Imports Torritix.Interop
Imports Torritix.Common.Resources
Imports Torritix.Interop.Kliniksystem
Imports Torritix.Interop.Labka
Imports Torritix.Interop.Scanning
Imports Torritix.Security
Imports System.Windows.Forms


Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    ''' <summary>
    ''' Hidden from IntelliSense but still public and usable from code.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    Public Class Instance(Of T As Class)
        Public Property Instance As T

        ''' <summary>
        ''' The factory is called exactly once, here, and its result is kept. Later reads of
        ''' Instance return that same object and never call the factory again. Passing Nothing as
        ''' the factory throws at this call.
        ''' </summary>
        Public Sub New(ByVal factoryMethod As Func(Of T))
            Me.Instance = factoryMethod.Invoke()
        End Sub
    End Class

    Public NotInheritable Class VarForm
        Private m_DbContext As TorriTixDataContext

        Public Function GetVarFormById(ByVal pVarFormId As Integer) As tbl_VarForm
            ' Returns Nothing when no row has this ID. Because col_ID is compared for equality, at
            ' most the first match is returned even if IDs repeated.
            Return m_DbContext.tbl_VarForms.FirstOrDefault(Function(vf) vf.col_ID = pVarFormId)
        End Function

        Public Sub New(ByVal pDbContext As TorriTixDataContext)
            m_DbContext = pDbContext
        End Sub
    End Class

    Public NotInheritable Class WsTransfer
        Private m_DbContext As TorriTixDataContext

        Public Sub New(ByVal pDbContext As TorriTixDataContext)
            m_DbContext = pDbContext
        End Sub

        Public Function GetWsTransferById(ByVal pId As Integer) As tbl_WsTransfer
            ' Same lookup pattern as GetVarFormById: the filter is applied first, then the first
            ' match or Nothing is returned.
            Return m_DbContext.tbl_WsTransfers.Where(Function(w) w.col_ID = pId).FirstOrDefault
        End Function
    End Class

    Public NotInheritable Class VarFormController
        ''' <summary>
        ''' Both helpers receive the same context instance. A SubmitChanges through either one
        ''' therefore sends the pending changes of both.
        ''' </summary>
        Public Sub New(ByVal pDbContext As TorriTixDataContext)
            VarForm = New VarForm(pDbContext)
            VarFormControlAndProperties = New VarFormControlAndProperties(pDbContext)
        End Sub
        ''' <summary>
        ''' Public and writable, so callers can swap a helper for one built on another context; the
        ''' pair then no longer shares tracking.
        ''' </summary>
        Public WithEvents VarForm As VarForm
        Public WithEvents VarFormControlAndProperties As VarFormControlAndProperties
    End Class

    Public NotInheritable Class VarFormControlAndProperties
        Private m_DbContext As TorriTixDataContext

        Public Sub New(ByVal pDbContext As TorriTixDataContext)
            m_DbContext = pDbContext
        End Sub
    End Class
End Class

Partial Public Class TorriTixDataContext
    Public NotInheritable Class RichTextTemplateSpecies
        Implements IDisposable
        ''' <summary>
        ''' This helper owns the context it holds: Dispose disposes it. Any other helper built on
        ''' the same context loses it too.
        ''' </summary>
        Private Context As TorriTixDataContext
        Public SecurityDeletesDictionary As Dictionary(Of Integer, Integer)
#Region "IDisposable Support"
        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
        Protected Sub Dispose(disposing As Boolean)
            ' Makes repeated Dispose calls harmless, because the flag is set on the first call.
            If Not Me.disposedValue Then
                ' The context is only released on an explicit Dispose. When disposing is False,
                ' only the flag changes.
                If disposing Then
                    If Context IsNot Nothing Then
                        Context.Dispose()
                        ' Cleared so that a later Dispose cannot dispose the context a second
                        ' time.
                        Context = Nothing
                    End If
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
        End Sub
#End Region


#If False Then
        Public Sub New(ByVal DbContext As TorriTixDataContext)
            MyBase.New()
            Me.Context = DbContext
        End Sub

        Public Function GetTemplateSpecies(ByVal pTemplateId As Integer) As IEnumerable(Of tbl_RTFTemplateSpecy)
            Dim library = (From s In Context.tbl_RTFTemplateSpecies
                           Where s.col_TemplateID = pTemplateId
                           Select s)
            Return library.AsEnumerable()
        End Function

        Public Function GetSpeciesAsCommaDelimitedStringByTemplateId(ByVal pTemplateId As Integer) As String
            Dim SpeciesAsHtml As String = String.Empty
            Dim TemplateSpecies = GetTemplateSpecies(pTemplateId)
            For Each spec In TemplateSpecies
                Dim SpecyName As String = Translations.Instance.Species.GetValue(spec.tbl_AnimalSpecy.col_ID)
                If SpecyName IsNot Nothing Then
                    If Not SpeciesAsHtml = String.Empty Then
                        SpeciesAsHtml &= ", "
                    End If
                    SpeciesAsHtml &= SpecyName
                End If

            Next
            Return SpeciesAsHtml
        End Function
        Public Function GetSpeciesAsArrayByTemplateId(ByVal pTemplateId As Integer) As String()
            Dim library = (From s In Context.tbl_RTFTemplateSpecies
                           Where s.col_TemplateID = pTemplateId
                           Select s.col_SpeciesID)

            Return Translations.Instance.Species.
                    Where(Function(s) library.Contains(s.ID)).
                    OrderBy(Function(s) s.Name).
                    Select(Function(s) s.Name).ToArray()
        End Function
        Private Function GetTemplateSpecyBySpecyNameAndTemplateId(ByVal pSpecyName As String, _
                                                                  ByVal pTemplateId As Integer) As tbl_RTFTemplateSpecy
            Dim TemplateId = pTemplateId

            Dim library = (From s In Context.tbl_RTFTemplateSpecies
                           Where s.col_SpeciesID = GetSpeciesIdBySpeciesName(pSpecyName) _
                            AndAlso s.col_TemplateID = TemplateId
                           Select s)
            If library.Count = 1 Then
                Return library.Single
            End If
            Dim ts As New tbl_RTFTemplateSpecy
            Return ts

        End Function

        Private Function GetSpeciesIdBySpeciesName(ByVal pSpecyName As String) As Integer
            Return Translations.Instance.Species.Where(Function(f) f.Name Like pSpecyName).FirstOrDefault.ID
        End Function
        Public Sub AddTemplateSpeciesFromCheckBoxList(ByVal pCheckListItems As CheckedListBoxItemCollection, pTemplateId As Integer)
            For Each x As CheckedListBoxItem In pCheckListItems
                Dim SpecyName As String = x.Value
                Dim TemplateSpecy As tbl_RTFTemplateSpecy = GetTemplateSpecyBySpecyNameAndTemplateId(SpecyName, pTemplateId)
                If x.CheckState = CheckState.Checked Then
                    If TemplateSpecy.col_SpeciesID = 0 Then
                        Dim w As New tbl_RTFTemplateSpecy
                        With w
                            .col_SpeciesID = GetSpeciesIdBySpeciesName(SpecyName)
                            .col_TemplateID = pTemplateId
                            .col_UserID = User.UserId
                        End With
                        Context.tbl_RTFTemplateSpecies.InsertOnSubmit(w)
                    End If
                Else
                    If TemplateSpecy.col_SpeciesID <> 0 Then
                        Context.tbl_RTFTemplateSpecies.DeleteOnSubmit(TemplateSpecy)
                    End If
                End If
            Next
            Context.SubmitChanges()
            SetChildTemplateSpeciesSettingsToParentsSettings(pTemplateId)
        End Sub
#End If
        ''' <summary>
        ''' Copies species rows from the source template to the target by creating one new row per
        ''' source row. Each new row keeps the source species ID and takes the target template ID,
        ''' and col_UserID is left unset. Rows the target already has stay in place, so callers
        ''' wanting an exact copy must delete first, as
        ''' SetChildTemplateSpeciesSettingsToParentsSettings does. Example: source 5 holds species 2
        ''' and 7, target 9 holds none; afterwards 9 holds rows (2,9) and (7,9).
        ''' </summary>
        Public Function AddTemplateSpeciesSettingsFromOtherTemplate(ByVal pCopyToTemplateId As Integer, _
                                                                    ByVal pCopyFromTemplateId As Integer) As Boolean
            Dim prices = GetTemplateSpecies(pCopyFromTemplateId)

            ' Walks the source rows by index, reading the count and each element from the
            ' enumerable returned by GetTemplateSpecies.
            For i = 0 To prices.Count - 1
                Dim e As New tbl_RTFTemplateSpecy With {.col_SpeciesID = prices(i).col_SpeciesID,
                    .col_TemplateID = pCopyToTemplateId}
                Context.tbl_RTFTemplateSpecies.InsertOnSubmit(e)
            Next
            ' One submit covers all queued inserts. Errors from the database propagate to the
            ' caller; the True below is only reached on success.
            Context.SubmitChanges()
            Return True
        End Function

        ''' <summary>
        ''' Makes every child template's species set equal to the parent's, then recurses so
        ''' grandchildren take the child's new set. Each level therefore ends up matching the top
        ''' parent. The recursion stops only at templates whose child list is empty.
        ''' </summary>
        Public Function SetChildTemplateSpeciesSettingsToParentsSettings(ByVal pTemplateParentId As Integer) As Boolean
            Dim ExistingTemplates = Context.RichText.RichTextTemplateMetaData.GetAllTemplateFolderChildren(pTemplateParentId)
            For i = 0 To ExistingTemplates.Count - 1
                ' Deletion must come before the copy; otherwise the parent's rows would be added
                ' next to the child's old ones. Delete and copy each submit on their own. A
                ' failure partway leaves earlier children already updated and the current child
                ' possibly emptied.
                Me.DeleteTemplateSpecyById(ExistingTemplates(i).col_ID)
                Me.AddTemplateSpeciesSettingsFromOtherTemplate(ExistingTemplates(i).col_ID, pTemplateParentId)
                ' Runs after the copy, so the child's descendants inherit the set just written.
                ' Example: parent 1 with child 4 and grandchild 8: 4 gets 1's species, then 8 gets
                ' 4's, which are now 1's.
                Me.SetChildTemplateSpeciesSettingsToParentsSettings(ExistingTemplates(i).col_ID)
            Next
            Return True
        End Function
        ''' <summary>
        ''' Takes a template ID, not a species ID, and removes every species row of that template.
        ''' For a template with no rows, the submit has nothing to send and True is still returned.
        ''' </summary>
        Public Function DeleteTemplateSpecyById(ByVal pTemplateId As Integer) As Boolean
            Dim TemplateSpeciesToDelete = GetTemplateSpecies(pTemplateId)
            Context.tbl_RTFTemplateSpecies.DeleteAllOnSubmit(TemplateSpeciesToDelete)
            Context.SubmitChanges()
            Return True
        End Function

    End Class


    Partial Public NotInheritable Class RichTextTemplatePrices
        Implements IDisposable
#Region "IDisposable Support"

        ' IDisposable
        Protected Sub Dispose(disposing As Boolean)
            ' Repeated Dispose calls do nothing after the first, since the flag below is set on
            ' every call.
            If Not Me.disposedValue Then
                If disposing Then
                    If disposing Then
                        If Context IsNot Nothing Then
                            ' Disposes the context this helper holds. It then clears the reference
                            ' so the context is not disposed twice through this object.
                            Context.Dispose()
                            Context = Nothing
                        End If
                    End If
                    ' Drops this object's reference to the dictionary but does not clear its
                    ' contents. Any other holder of the dictionary keeps working with it.
                    If SecurityDeletesDictionary IsNot Nothing Then
                        SecurityDeletesDictionary = Nothing
                    End If
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
        End Sub
#End Region
#If False Then
        Private Function GetTemplatePriceByPriceId(ByVal pPriceId As Integer) As tbl_PriceJournal
            Dim TemplatePrices = (From p In Context.tbl_PriceJournals
                                  Where p.col_ID = pPriceId
                                  Select p).Single
            Return TemplatePrices
        End Function
        Public Sub AddTemplatePricesFromCheckBoxList(ByVal pCheckListItems As CheckedListBoxItemCollection, ByVal pTemplateId As Integer)
            For Each x As CheckedListBoxItem In pCheckListItems
                Dim PriceId = CInt(x.Value)
                Dim PriceJournal As tbl_PriceJournal = GetTemplatePriceByPriceId(PriceId)
                If x.CheckState = CheckState.Checked Then
                    If PriceJournal.col_TriggerTemplateId IsNot Nothing Then
                        If Not PriceJournal.col_TriggerTemplateId = pTemplateId Then
                            Dim TemplateName = Context.RichText.RichTextTemplateMetaData.GetTemplateById(PriceJournal.col_TriggerTemplateId).col_Caption
                            Throw New Common.TorriTixException(String.Format(ErrorsRes.PriceAlreadyAssociatedWithOtherTemplate & ": " & TemplateName))
                        End If
                    Else
                        PriceJournal.col_TriggerTemplateId = pTemplateId
                    End If
                Else
                    If PriceJournal.col_TriggerTemplateId = pTemplateId Then
                        PriceJournal.col_TriggerTemplateId = Nothing
                    End If
                End If

            Next
            Context.SubmitChanges()
        End Sub
#End If

    End Class
End Class



Partial Public Class TorriTixDataContext
    Partial Public NotInheritable Class RosterAppointment
        ''' <summary>
        ''' Assigned only in the constructor, so this helper stays tied to the context it was built
        ''' with.
        ''' </summary>
        Private ReadOnly m_DbContext As TorriTixDataContext

        Public Sub New(ByVal pDbContext As TorriTixDataContext)
            m_DbContext = pDbContext
        End Sub

        Public Sub SetVisitEnded(ByVal pJournalID As Integer)
        End Sub

    End Class
End Class
