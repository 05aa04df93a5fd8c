Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports Torritix.Data

Namespace Torritix.Journal

    ''' <summary>What a lookup filled by TorriTixLookUpEditController lists.</summary>
    Public Enum TorriTixLookupEditType
        ''' <summary>The customers (tbl_Customer; anonymized ones left out): value col_ID, text col_Customer.</summary>
        Customer = 0
        ''' <summary>The contact types (tbl_ContactType): value col_ID, text the translated name.</summary>
        ContactType = 1
    End Enum

    ''' <summary>Fills a lookup editor (or a grid column's lookup) with the rows of a TorriTixLookupEditType and clears it.</summary>
    Public Class TorriTixLookUpEditController

        Private m_Edit As LookUpEdit
        Private m_Item As RepositoryItemLookUpEdit
        Private m_DefaultValue As Object

        ''' <summary>
        ''' Fills pEdit with the rows of pType. pReadOnly locks the editor; pFilter (an Integer id) keeps only that row;
        ''' pShowHeader shows the column header; pSorted sorts by the text; pAllowNullInput lets Ctrl+Del clear the value;
        ''' pNullText is shown when empty; pDefaultValue is the starting value (and the value ClearEditValue goes back to);
        ''' pShowFooter shows the drop-down's footer.
        ''' </summary>
        Public Sub Init(pEdit As LookUpEdit, pType As TorriTixLookupEditType, pReadOnly As Boolean, pFilter As Object,
                        pShowHeader As Boolean, pSorted As Boolean, pAllowNullInput As Boolean, pNullText As String,
                        pDefaultValue As Object, pShowFooter As Boolean)
            m_Edit = pEdit
            m_Item = pEdit.Properties
            Fill(m_Item, pType, pFilter, pShowHeader, pSorted, pAllowNullInput, pNullText, pShowFooter)
            m_Item.ReadOnly = pReadOnly
            m_DefaultValue = pDefaultValue
            pEdit.EditValue = pDefaultValue
        End Sub

        ''' <summary>Fills the lookup of a grid column the same way (arguments as in the editor's Init, without pReadOnly).</summary>
        Public Sub Init(pItem As RepositoryItemLookUpEdit, pType As TorriTixLookupEditType, pFilter As Object,
                        pShowHeader As Boolean, pSorted As Boolean, pAllowNullInput As Boolean, pNullText As String,
                        pDefaultValue As Object, pShowFooter As Boolean)
            m_Edit = Nothing
            m_Item = pItem
            m_DefaultValue = pDefaultValue
            Fill(pItem, pType, pFilter, pShowHeader, pSorted, pAllowNullInput, pNullText, pShowFooter)
        End Sub

        ''' <summary>Empties the editor (back to the default value given to Init).</summary>
        Public Sub ClearEditValue()
            If m_Edit IsNot Nothing Then m_Edit.EditValue = m_DefaultValue
        End Sub

        Private Shared Sub Fill(pItem As RepositoryItemLookUpEdit, pType As TorriTixLookupEditType, pFilter As Object,
                                pShowHeader As Boolean, pSorted As Boolean, pAllowNullInput As Boolean, pNullText As String, pShowFooter As Boolean)
            Dim filterId As Integer? = Nothing
            If pFilter IsNot Nothing AndAlso Not IsDBNull(pFilter) Then filterId = Convert.ToInt32(pFilter)
            Dim rows As List(Of KeyValuePair(Of Integer, String))
            Dim caption As String
            Using db As New TorriTixDataContext()
                Select Case pType
                    Case TorriTixLookupEditType.Customer
                        caption = Torritix.Common.Resources.StringsRes.Customer
                        Dim customers = From c In db.GetTable(Of tbl_Customer)() Where Not c.col_Anonymized
                        If filterId.HasValue Then customers = customers.Where(Function(c) c.col_ID = filterId.Value)
                        rows = customers.Select(Function(c) New With {c.col_ID, c.col_Customer}).ToList().
                               Select(Function(c) New KeyValuePair(Of Integer, String)(c.col_ID, c.col_Customer)).ToList()
                    Case Else
                        caption = Torritix.Common.Resources.GlossaryRes.ContactType
                        Dim types = From t In db.GetTable(Of tbl_ContactType)() Select t
                        If filterId.HasValue Then types = types.Where(Function(t) t.col_ID = filterId.Value)
                        rows = types.ToList().Select(Function(t) New KeyValuePair(Of Integer, String)(t.col_ID, t.col_LocalizedValue)).ToList()
                End Select
            End Using
            If pSorted Then rows = rows.OrderBy(Function(r) r.Value, StringComparer.CurrentCultureIgnoreCase).ToList()

            pItem.BeginUpdate()
            Try
                pItem.Columns.Clear()
                pItem.Columns.Add(New LookUpColumnInfo("Value", caption))
                pItem.DataSource = rows
                pItem.ValueMember = "Key"
                pItem.DisplayMember = "Value"
                pItem.ShowHeader = pShowHeader
                pItem.ShowFooter = pShowFooter
                pItem.AllowNullInput = If(pAllowNullInput, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)
                If pNullText IsNot Nothing Then pItem.NullText = pNullText
            Finally
                pItem.EndUpdate()
            End Try
        End Sub

    End Class

End Namespace
