' Shows a dialog where the customer fills in contact entries for each contact type flagged to show
' by default that they do not yet have, then saves them. On load, the default types are read into
' m_DefaultContactTypes and bound to the grid's type lookup. A blank tbl_ContactCustomer row is
' then built for each such type the customer lacks, and the grid edits those rows in place. On OK,
' rows with a value are queued on the shared data context and submitted together. Callers must set
' m_CustomerID and m_ForceContactInfoFill before the form loads.
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports Torritix.Data
Imports Torritix.Journal

Public Class CustomerContactInfoDialogForm

#Region " Members "
    ''' <summary>
    ''' Must be set before Load; LoadData looks the customer up with it and stamps it on every new
    ''' row.
    ''' </summary>
    Public m_CustomerID As Integer
    ' Means user (acctor) will be forced to do something  and we must fill contact info 
    Public m_ForceContactInfoFill As Boolean = False
#End Region

    Dim m_Customer As tbl_Customer
    Dim m_Context As New TorriTixDataContext
    ''' <summary>
    ''' Holds only the new, unsaved rows; it is the grid's data source, so cell edits land directly
    ''' on these objects.
    ''' </summary>
    Dim m_CustomerContactInfo As List(Of tbl_ContactCustomer) = New List(Of tbl_ContactCustomer)

    Dim m_DefaultContactTypes As List(Of tbl_ContactType)

    ''' <summary>
    ''' Starts True so closing is blocked even before LoadData copies m_ForceContactInfoFill into
    ''' it.
    ''' </summary>
    Dim m_PreventClosingForm As Boolean = True

    'Event for handle closing form
    Private Sub CustomerContactInfoDialogForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling here stops every close path while the flag is True, including Me.Close in the
        ' OK handler.
        e.Cancel = m_PreventClosingForm
    End Sub

    Private Sub CustomerContactInfoDialogForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' InitBindings must run first because LoadData iterates m_DefaultContactTypes, which
        ' InitBindings fills.
        InitBindings()
        LoadData()
    End Sub

    Private Sub InitBindings()

        ' The HasValue check excludes types whose flag is null instead of comparing them.
        m_DefaultContactTypes = (From f In m_Context.tbl_ContactTypes Where f.col_ShowByDef.HasValue AndAlso f.col_ShowByDef = True).ToList

        ' Clear columns
        RepositoryItemLookUpEditContactType.Columns.Clear()

        RepositoryItemLookUpEditContactType.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("col_LocalizedValue", Torritix.Common.Resources.GlossaryRes.ContactType))

        ' Contact type 
        RepositoryItemLookUpEditContactType.DataSource = (ContactTypeRepository.GetDefaultContactTypes)
        ' The lookup stores col_ID into col_ContactTypeID and displays the localized name.
        RepositoryItemLookUpEditContactType.ValueMember = "col_ID"
        RepositoryItemLookUpEditContactType.DisplayMember = "col_LocalizedValue"

    End Sub

    Private Sub LoadData()

        ' With no forced fill the flag becomes False, so the user may close without saving.
        m_PreventClosingForm = m_ForceContactInfoFill
        ' Get customer
        m_Customer = m_Context.CustomerRepository.Instance.GetCustomerByCustomerID(m_CustomerID)
        If m_Customer IsNot Nothing Then
            ' Check for every contact type, if customer has contact ID in that type 
            For Each CurrentDefaultContactType In m_DefaultContactTypes
                ' Check default contact type
                If Not m_Customer.tbl_ContactCustomers.Any(Function(f) f.tbl_ContactType.col_ContactTypeEnumID = CurrentDefaultContactType.col_ContactTypeEnumID) Then
                    ' If there is no contact by default in table craete it
                    Dim NewDefaultContactTypeForCustomer As New tbl_ContactCustomer
                    NewDefaultContactTypeForCustomer.col_CustomerID = m_CustomerID
                    NewDefaultContactTypeForCustomer.col_IsUsingSMS = 0
                    NewDefaultContactTypeForCustomer.col_IsSMSSendingError = 0
                    NewDefaultContactTypeForCustomer.col_ContactTypeID = CurrentDefaultContactType.col_ID
                    m_CustomerContactInfo.Add(NewDefaultContactTypeForCustomer)
                End If
            Next
        End If
        ' If the customer is not found, no rows are added and the grid is bound to an empty list.
        GridControlCustomerContactInfo.DataSource = m_CustomerContactInfo

    End Sub

    Private Function IsValid() As Boolean
        For Each CurrentCustomerContactInfo In m_CustomerContactInfo
            ' One empty value fails the whole set, and the warning is shown once, for the first
            ' empty row.
            If CurrentCustomerContactInfo.col_ContactValue = "" Then
                XtraMessageBox.Show(Torritix.Common.Resources.StringsRes.ContactTypeValueIsMissing, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub SimpleButtonOK_Click(sender As Object, e As EventArgs) Handles SimpleButtonOK.Click
        'if reception flow - validate that all fields are filled, 
        'else allow user to go futher without sending, writing data in db
        If m_ForceContactInfoFill Then
            If Not IsValid() Then
                m_PreventClosingForm = True
                Exit Sub
            Else
                m_PreventClosingForm = False
            End If
        End If
        Try
            For Each CurrentCustomerContact In m_CustomerContactInfo
                CurrentCustomerContact.SkipValidation = True
                ' Empty rows are not inserted, so an unforced user may save some entries or none.
                If CurrentCustomerContact.col_ContactValue <> String.Empty Then
                    ' If we add SMS to recive protocol we will recognize that by adding one 
                    If m_DefaultContactTypes.First(Function(t) t.col_ID.Equals(CurrentCustomerContact.col_ContactTypeID)).col_ContactTypeEnumID = 171 Then
                        CurrentCustomerContact.col_IsUsingSMS = 1
                    End If
                    m_Context.tbl_ContactCustomers.InsertOnSubmit(CurrentCustomerContact)
                End If
            Next
            ' All queued inserts are sent in a single SubmitChanges call on the shared context.
            m_Context.SubmitChanges()
            Me.Close()


        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub GridViewContactInfo_ShowingEditor(sender As Object, e As CancelEventArgs) Handles GridViewContactInfo.ShowingEditor
        Dim contactInfo As tbl_ContactCustomer
        ' The focused row decides which mask the value editor uses before it opens.
        contactInfo = TryCast(GridViewContactInfo.GetRow(GridViewContactInfo.FocusedRowHandle), tbl_ContactCustomer)
        Dim editMask As String = ""
        If contactInfo IsNot Nothing Then
            contactInfo.SkipValidation = True
            ' Enum IDs 171, 172, 173 and 176 get a digits-only mask, and 170 gets text, @, text,
            ' dot, text; every other type gets an empty mask string.
            Select Case m_DefaultContactTypes.First(Function(t) t.col_ID.Equals(contactInfo.col_ContactTypeID)).col_ContactTypeEnumID
                Case 171, 172, 173, 176
                    editMask = "\d+"
                Case 170
                    editMask = "\S+@\S+\.\S+"
            End Select
            If editMask IsNot Nothing Then
                ' The repository editor is shared by all rows, so its mask is reset each time an
                ' editor opens.
                Me.RepositoryItemTextEditContactValue.Mask.EditMask = editMask
                Me.RepositoryItemTextEditContactValue.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
            End If
        End If
    End Sub
End Class
