' Merges two animals that belong to one customer, using a DevExpress wizard. On load, two grid
' lookups share one list of the customer's active animals from a single data context. Choosing a
' value in each lookup loads that animal into m_Animal1 or m_Animal2. The welcome page's Next
' validates the pair and fills a radio group with both animals. The next page's Next runs Combine,
' which in one transaction re-points every animal reference in the database to the kept animal,
' rewrites XML animal lists in roster appointments, and deletes the other animal.
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraLayout.Utils
Imports DevExpress.XtraWizard
Imports DevExpress.Utils
Imports Torritix.Common
Imports Torritix.Common.Resources
Imports Torritix.AppConfig
Imports Torritix.Security
Imports Torritix.Controls.MultiColumnGridLookupEditBase
Imports Torritix.Data
Imports Torritix.Controls
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports System.Text
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid


Public Class FormAnimalMerge

    ''' <summary>
    ''' A value of -1, or any other value that is not positive, makes the Load handler skip all
    ''' setup, so the lookups get no data source.
    ''' </summary>
    Private m_CustomerID As Integer = -1
    ''' <summary>
    ''' Context that owns m_Animal1, m_Animal2 and the lookup data. Combine works in a separate
    ''' context, so these entities are only used there for their IDs and for reference comparison.
    ''' </summary>
    Private m_Context As New Data.TorriTixDataContext
    Private m_BindingSourceAnimal As New BindingSource
    Private m_AnimalLookUpText As String = String.Empty
    ''' <summary>
    ''' Set only by the EditValueChanged handlers. IsValid, LoadSelectedAnimals and Combine all read
    ''' it.
    ''' </summary>
    Private m_Animal1 As Data.tbl_Animal
    Private m_Animal2 As Data.tbl_Animal
    Private m_CustomerName As String

    Public Sub New(ByVal pCustomerID As Integer)
        InitializeComponent()
        m_CustomerID = pCustomerID
    End Sub

    Private Sub WizardControlMerge_CancelClick(sender As Object, e As CancelEventArgs) Handles WizardControlMerge.CancelClick
        Me.Close()
    End Sub

    Private Sub WizardControlMerge_FinishClick(sender As Object, e As CancelEventArgs) Handles WizardControlMerge.FinishClick
        Me.Close()
    End Sub

    Private Sub FormCustomerMerge_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Every query and data binding below runs only for a positive customer ID.
        If m_CustomerID > 0 Then

            ' Despite its name, this list holds the IDs of every animal owned by this customer. It
            ' restricts the stored procedure's results to that customer's animals.
            Dim tmpCustomerRoasterAppointmentIDList As List(Of Integer) = (From a In m_Context.tbl_Animals
                                                                           Where a.col_CustomerID = m_CustomerID
                                                                           Select a.col_ID).ToList

            ' First throws if no customer row has this ID. The name is trimmed and lower-cased
            ' before it is passed to the stored procedure as the search term.
            m_CustomerName = (From c In m_Context.tbl_Customers Where c.col_ID = m_CustomerID).First.col_Customer.Trim.ToLower

            ' Set lookup properties
            SetLookUpProperties1()
            SetLookUpProperties2()

            SearchableGridLookUpEditAnimal1.Select()


            ' Both lookups are bound to this same binding source and list, so both offer exactly
            ' the same animals.
            m_BindingSourceAnimal.DataSource = (From a In m_Context.usp_ActiveAnimalAndOwnerByName(m_CustomerName) Where tmpCustomerRoasterAppointmentIDList.Contains(a.col_ID)).ToList()

            CType(SearchableGridLookUpEditAnimal1.Properties, RepositoryItemLookUpEditBase).DataSource = m_BindingSourceAnimal
            CType(SearchableGridLookUpEditAnimal2.Properties, RepositoryItemLookUpEditBase).DataSource = m_BindingSourceAnimal
        End If
    End Sub

    Private Sub SearchableGridLookUpEditAnimal1_EditValueChanged(sender As Object, e As EventArgs) Handles SearchableGridLookUpEditAnimal1.EditValueChanged

        ' The value member is col_ID, so a picked row gives an Integer. Any other value, such as a
        ' cleared editor, leaves m_Animal1 as it was.
        If TypeOf SearchableGridLookUpEditAnimal1.EditValue Is Integer Then

            Dim tmpAnimalID As Integer = SearchableGridLookUpEditAnimal1.EditValue

            ' Loads the entity from m_Context so that IsValid and Combine can compare it by
            ' reference with m_Animal2 and with the radio group's value.
            m_Animal1 = (From f In m_Context.tbl_Animals Where f.col_ID = tmpAnimalID).SingleOrDefault()
        End If
    End Sub

    Private Sub SearchableGridLookUpEditAnimal1_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles SearchableGridLookUpEditAnimal1.EditValueChanging

    End Sub

    Private Sub SearchableGridLookUpEditAnimal1_QueryPopUp(sender As Object, e As CancelEventArgs) Handles SearchableGridLookUpEditAnimal1.QueryPopUp
        ' The popup is cancelled only when no data source has been assigned (the customer ID was
        ' not positive) and fewer than three characters have been typed.
        If m_BindingSourceAnimal.DataSource Is Nothing AndAlso SearchableGridLookUpEditAnimal1.AutoSearchText.Length < 3 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub SetLookUpProperties1()

        ' BeginUpdate and EndUpdate, paired through Finally, apply all of the column and member
        ' changes in one batch.
        CType(SearchableGridLookUpEditAnimal1.Properties, RepositoryItem).BeginUpdate()

        Try

            ' Add columns
            Dim columnAnimalAndOwner As New DevExpress.XtraGrid.Columns.GridColumn
            columnAnimalAndOwner.FieldName = "AnimalAndOwner"
            columnAnimalAndOwner.VisibleIndex = 0
            columnAnimalAndOwner.Width = 150
            columnAnimalAndOwner.Caption = StringsRes.Name
            ' The name column is the only one given an initial sort order, so the popup opens
            ' sorted by it in ascending order.
            columnAnimalAndOwner.SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom
            columnAnimalAndOwner.SortOrder = ColumnSortOrder.Ascending

            Dim columnCustomerAddress As New DevExpress.XtraGrid.Columns.GridColumn
            columnCustomerAddress.FieldName = "Address"
            columnCustomerAddress.VisibleIndex = 1
            columnCustomerAddress.Width = 150
            columnCustomerAddress.Caption = StringsRes.Address
            columnCustomerAddress.SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom

            Dim columnCustomerPostalCode As New DevExpress.XtraGrid.Columns.GridColumn
            columnCustomerPostalCode.FieldName = "PostalCode"
            columnCustomerPostalCode.VisibleIndex = 2
            columnCustomerPostalCode.Width = 80
            columnCustomerPostalCode.Caption = GlossaryRes.ZipCode

            Dim columnCity As New DevExpress.XtraGrid.Columns.GridColumn
            columnCity.FieldName = "City"
            columnCity.VisibleIndex = 2
            columnCity.Width = 80
            columnCity.Caption = GlossaryRes.City

            ' Set the size of the popup form
            CType(SearchableGridLookUpEditAnimal1.Properties, RepositoryItemGridLookUpEdit).PopupFormSize = New System.Drawing.Size(425, 200)

            CType(SearchableGridLookUpEditAnimal1.Properties, RepositoryItemLookUpEditBase).ShowFooter = True

            ' Add columns to search popup
            CType(SearchableGridLookUpEditAnimal1.Properties.View, DevExpress.XtraGrid.Views.Grid.GridView).Columns.Add(columnAnimalAndOwner)
            CType(SearchableGridLookUpEditAnimal1.Properties.View, DevExpress.XtraGrid.Views.Grid.GridView).Columns.Add(columnCustomerAddress)
            CType(SearchableGridLookUpEditAnimal1.Properties.View, DevExpress.XtraGrid.Views.Grid.GridView).Columns.Add(columnCustomerPostalCode)
            CType(SearchableGridLookUpEditAnimal1.Properties.View, DevExpress.XtraGrid.Views.Grid.GridView).Columns.Add(columnCity)

            ' Set the value member
            CType(SearchableGridLookUpEditAnimal1.Properties, RepositoryItemLookUpEditBase).ValueMember = "col_ID"

            ' Set the display member
            CType(SearchableGridLookUpEditAnimal1.Properties, RepositoryItemLookUpEditBase).DisplayMember = "AnimalAndOwner"

        Finally
            CType(SearchableGridLookUpEditAnimal1.Properties, RepositoryItem).EndUpdate()
        End Try
    End Sub

    Private Sub SearchableGridLookUpEditAnimal2_EditValueChanged(sender As Object, e As EventArgs) Handles SearchableGridLookUpEditAnimal2.EditValueChanged

        ' Same as the first lookup's handler, but it fills m_Animal2.
        If TypeOf SearchableGridLookUpEditAnimal2.EditValue Is Integer Then

            Dim tmpAnimalID As Integer = SearchableGridLookUpEditAnimal2.EditValue

            m_Animal2 = (From f In m_Context.tbl_Animals Where f.col_ID = tmpAnimalID).SingleOrDefault

        End If
    End Sub

    Private Sub SearchableGridLookUpEditAnimal2_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles SearchableGridLookUpEditAnimal2.EditValueChanging

    End Sub

    Private Sub SearchableGridLookUpEditAnimal2_QueryPopUp(sender As Object, e As CancelEventArgs) Handles SearchableGridLookUpEditAnimal2.QueryPopUp
        ' Same rule as the first lookup: the popup is cancelled only with no data source and fewer
        ' than three typed characters.
        If m_BindingSourceAnimal.DataSource Is Nothing AndAlso SearchableGridLookUpEditAnimal2.AutoSearchText.Length < 3 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub SetLookUpProperties2()

        ' Builds the same four columns, popup size, footer, value member and display member as
        ' SetLookUpProperties1, on the second lookup.
        CType(SearchableGridLookUpEditAnimal2.Properties, RepositoryItem).BeginUpdate()

        Try

            ' Add columns
            Dim columnAnimalAndOwner As New DevExpress.XtraGrid.Columns.GridColumn
            columnAnimalAndOwner.FieldName = "AnimalAndOwner"
            columnAnimalAndOwner.VisibleIndex = 0
            columnAnimalAndOwner.Width = 150
            columnAnimalAndOwner.Caption = StringsRes.Name
            columnAnimalAndOwner.SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom
            columnAnimalAndOwner.SortOrder = ColumnSortOrder.Ascending

            Dim columnCustomerAddress As New DevExpress.XtraGrid.Columns.GridColumn
            columnCustomerAddress.FieldName = "Address"
            columnCustomerAddress.VisibleIndex = 1
            columnCustomerAddress.Width = 150
            columnCustomerAddress.Caption = StringsRes.Address
            columnCustomerAddress.SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom

            Dim columnCustomerPostalCode As New DevExpress.XtraGrid.Columns.GridColumn
            columnCustomerPostalCode.FieldName = "PostalCode"
            columnCustomerPostalCode.VisibleIndex = 2
            columnCustomerPostalCode.Width = 80
            columnCustomerPostalCode.Caption = GlossaryRes.ZipCode

            Dim columnCity As New DevExpress.XtraGrid.Columns.GridColumn
            columnCity.FieldName = "City"
            columnCity.VisibleIndex = 2
            columnCity.Width = 80
            columnCity.Caption = GlossaryRes.City

            ' Set the size of the popup form
            CType(SearchableGridLookUpEditAnimal2.Properties, RepositoryItemGridLookUpEdit).PopupFormSize = New System.Drawing.Size(425, 200)

            CType(SearchableGridLookUpEditAnimal2.Properties, RepositoryItemLookUpEditBase).ShowFooter = True

            ' Add columns to search popup
            CType(SearchableGridLookUpEditAnimal2.Properties.View, DevExpress.XtraGrid.Views.Grid.GridView).Columns.Add(columnAnimalAndOwner)
            CType(SearchableGridLookUpEditAnimal2.Properties.View, DevExpress.XtraGrid.Views.Grid.GridView).Columns.Add(columnCustomerAddress)
            CType(SearchableGridLookUpEditAnimal2.Properties.View, DevExpress.XtraGrid.Views.Grid.GridView).Columns.Add(columnCustomerPostalCode)
            CType(SearchableGridLookUpEditAnimal2.Properties.View, DevExpress.XtraGrid.Views.Grid.GridView).Columns.Add(columnCity)

            ' Set the value member
            CType(SearchableGridLookUpEditAnimal2.Properties, RepositoryItemLookUpEditBase).ValueMember = "col_ID"

            ' Set the display member
            CType(SearchableGridLookUpEditAnimal2.Properties, RepositoryItemLookUpEditBase).DisplayMember = "AnimalAndOwner"

        Finally
            CType(SearchableGridLookUpEditAnimal2.Properties, RepositoryItem).EndUpdate()
        End Try
    End Sub

    Private Sub WizardControlMerge_NextClick(sender As Object, e As WizardCommandButtonClickEventArgs) Handles WizardControlMerge.NextClick

        ' Determine the current wizard page
        Select Case e.Page.Name
            Case WelcomeWizardPage.Name
                If Not IsValid() Then
                    e.Handled = True
                Else
                    ' Fills the radio group only after validation has ensured that both animals
                    ' are loaded, because LoadSelectedAnimals reads properties of both.
                    LoadSelectedAnimals()
                End If

            Case WizardPageSelectNewAnimal.Name
                If RadioGroupCombineTo.EditValue Is Nothing Then
                    DxErrorProviderMain.SetError(RadioGroupCombineTo, ErrorsRes.AnimalRequired, ErrorType.Critical)
                    e.Handled = True
                Else
                    ' Shows the progress bar before Combine starts, because Combine advances the
                    ' bar once for each mapped table.
                    LayoutControlItemProgressBar.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                    Try
                        Combine()
                        ' Set only after Combine returns without error. A merged animal has been
                        ' deleted, so the user cannot step back and repeat the merge.
                        CompletionWizardPage.AllowBack = False
                    Catch ex As Exception
                        XtraMessageBox.Show(ex.Message,
                                            My.Application.Info.ProductName,
                                            Windows.Forms.MessageBoxButtons.OK,
                                            Windows.Forms.MessageBoxIcon.Error)
                        ' Combine has already rolled back its transaction and rethrown. The user
                        ' stays on the selection page and can try again.
                        e.Handled = True
                    End Try
                End If

            Case CompletionWizardPage.Name
                Close()
        End Select
    End Sub

    Private Function IsValid() As Boolean

        Dim rtnvalue As Boolean = True

        ' Clears earlier errors first, so each Next click shows only the problems found in this
        ' run.
        DxErrorProviderMain.ClearErrors()

        If m_Animal1 Is Nothing Then
            DxErrorProviderMain.SetError(SearchableGridLookUpEditAnimal1, ErrorsRes.AnimalRequired, ErrorType.Critical)
            rtnvalue = False
        End If

        If m_Animal2 Is Nothing Then
            DxErrorProviderMain.SetError(SearchableGridLookUpEditAnimal2, ErrorsRes.AnimalRequired, ErrorType.Critical)
            rtnvalue = False
        End If

        If Not m_Animal1 Is Nothing AndAlso Not m_Animal2 Is Nothing Then

            ' Equals on the entities from one context means that picking the same row in both
            ' lookups fails here.
            If m_Animal2.Equals(m_Animal1) Then
                DxErrorProviderMain.SetError(SearchableGridLookUpEditAnimal2, String.Format(ErrorsRes.SelectDifferent, StringsRes.Animal), ErrorType.Critical)
                rtnvalue = False
            End If

            ' The breed check runs only when both animals have a breed. If the breeds differ, a
            ' warning is shown and the user must answer Yes to continue; any other answer fails
            ' validation.
            If Not m_Animal1.tbl_AnimalBreed Is Nothing And Not m_Animal2.tbl_AnimalBreed Is Nothing AndAlso Not m_Animal1.tbl_AnimalBreed.Equals(m_Animal2.tbl_AnimalBreed) Then
                DxErrorProviderMain.SetError(SearchableGridLookUpEditAnimal2, ErrorsRes.NoAnimalWithSameRace, ErrorType.Warning)
                If XtraMessageBox.Show(ErrorsRes.NoAnimalWithSameRace,
                                       My.Application.Info.ProductName,
                                       Windows.Forms.MessageBoxButtons.YesNo,
                                       Windows.Forms.MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then
                    rtnvalue = False
                End If
            End If

        End If

        Return rtnvalue
    End Function

    Private Sub LoadSelectedAnimals()

        ' Clears the items first, so going back and pressing Next again does not add duplicate
        ' choices.
        RadioGroupCombineTo.Properties.Items.Clear()

        ' Each item's value is the entity itself. That lets Combine tell which animal was chosen
        ' by comparing references. The caption is "name, owner", then a new line, then the detail
        ' text.
        RadioGroupCombineTo.Properties.Items.Add(New RadioGroupItem(m_Animal1, m_Animal1.col_Name & ", " & m_Animal1.tbl_Customer.col_Customer & System.Environment.NewLine & GetAnimalDetails(m_Animal1)))
        RadioGroupCombineTo.Properties.Items.Add(New RadioGroupItem(m_Animal2, m_Animal2.col_Name & ", " & m_Animal2.tbl_Customer.col_Customer & System.Environment.NewLine & GetAnimalDetails(m_Animal2)))

    End Sub

    Private Function GetAnimalDetails(ByVal pAnimal As Data.tbl_Animal) As String
        Try
            Dim tmpDetails As New StringBuilder
            ' Species and breed IDs are shown as translated names, or as "[N/A]" when the ID has
            ' no value.
            tmpDetails.Append("(" & StringsRes.Species & ": " & If(pAnimal.col_AnimalSpeciesID.HasValue, Data.Translations.Instance.Species.GetValue(pAnimal.col_AnimalSpeciesID), "[N/A]") & "; ")
            tmpDetails.Append(StringsRes.Breed & ": " & If(pAnimal.col_AnimalBreedID.HasValue, Data.Translations.Instance.Breeds.GetValue(pAnimal.col_AnimalBreedID), "[N/A]") & "; ")
            tmpDetails.Append(StringsRes.BirthDate & ": " & pAnimal.BirthDate & "; ")
            ' In VB, comparing Nothing with String.Empty gives True, so a chip number that is null
            ' or empty is shown as "[N/A]".
            tmpDetails.Append(StringsRes.IDChip & ": " & If(pAnimal.col_IDChipNo = String.Empty, "[N/A]", pAnimal.col_IDChipNo) & ")")

            Return tmpDetails.ToString

        Catch ex As Exception
            ' Any failure while building the details, such as a missing translation, gives an
            ' empty string. The radio item then shows only its name and owner.
            Return String.Empty
        End Try
    End Function

    Private Sub Combine()

        ' The radio value is always m_Animal1 or m_Animal2, so this reference test picks the other
        ' one. For example, if animal 12 is chosen to keep and animal 7 is the other, then 7 is
        ' merged away.
        Dim tmpAnimal1ToCombine As Data.tbl_Animal = IIf(m_Animal1 Is CType(RadioGroupCombineTo.EditValue, Data.tbl_Animal), m_Animal2, m_Animal1)
        Dim tmpAnimalToKeep As Data.tbl_Animal = CType(RadioGroupCombineTo.EditValue, Data.tbl_Animal)

        ' A new context is used here, so its transaction and tracked changes are kept apart from
        ' m_Context, which serves the lookups.
        Using tmpContext = New Data.TorriTixDataContext

            If tmpContext.Connection.State = ConnectionState.Closed Then
                tmpContext.Connection.Open()
            End If

            ' Setting the context's Transaction makes the raw ExecuteCommand updates and
            ' SubmitChanges commit or roll back together.
            tmpContext.Transaction = tmpContext.Connection.BeginTransaction

            Try
                ' Works over every mapped entity table, not a fixed list. Any mapped table that
                ' has a col_AnimalID member is handled without code changes.
                Dim tables = tmpContext.Mapping.GetTables().Where(Function(f) f.RowType.IsEntity)
                ' The maximum equals the number of tables, and the bar is incremented before each
                ' table. After the last table it is full.
                ProgressBarControlMerge.Properties.Maximum = tables.Count
                ProgressBarControlMerge.EditValue = 0

                For Each table In tables
                    ProgressBarControlMerge.Increment(1)
                    ProgressBarControlMerge.Refresh()

                    ' Roster appointments keep their animals as an XML list in a string column, so
                    ' plain ID updates cannot reach them. They are handled one by one here.
                    If table.TableName = "dbo.tbl_RosterAppointments" Then
                        ' Only appointments of the merged animal's customer are searched. The XML
                        ' of other customers' appointments is left unchanged.
                        Dim CustomerRosterAppointments = (From f In tmpContext.tbl_RosterAppointments
                                                           Where f.col_CustomerID = CInt(tmpAnimal1ToCombine.tbl_Customer.col_ID)).ToList

                        For Each rosterAppointment In CustomerRosterAppointments

                            ' When the discarded animal is listed, its entry is replaced with
                            ' the kept animal and the other animals stay in the list.
                            Dim tmpAppointmentAnimalIds As List(Of Integer) = AnimalXMLDeserializeToList(rosterAppointment.col_AnimalID)
                            If tmpAppointmentAnimalIds.Contains(tmpAnimal1ToCombine.col_ID) Then
                                ' Replaces the merged ID with the kept ID, then removes
                                ' duplicates. For example, with 9 merged into 5, the list [5, 9,
                                ' 12] becomes [5, 5, 12] and then [5, 12]. The change is saved by
                                ' SubmitChanges below.
                                rosterAppointment.col_AnimalID = Torritix.Utility.XmlHelper.Instance.AnimalXMLSerialize(tmpAppointmentAnimalIds.Select(Function(tmpId) If(tmpId = tmpAnimal1ToCombine.col_ID, tmpAnimalToKeep.col_ID, tmpId)).Distinct().ToList())
                            End If

                        Next

                    End If

                    For Each metaMember In table.RowType.DataMembers
                        ' A string-typed col_AnimalID, such as the roster appointment XML, is
                        ' skipped. Only numeric foreign keys are rewritten with the SQL update.
                        If metaMember.Name.ToUpper.Equals("COL_ANIMALID") And Not metaMember.Type.Name = GetType(String).Name Then

                            ' Must run before the update below. It finds rows by the merged
                            ' animal's ID, so after re-pointing it would match nothing.
                            tmpContext.ExecuteCommand(CreateUserUpdateQuery(table.TableName, tmpAnimal1ToCombine.col_ID))

                            Dim tmpSqlCmd As New StringBuilder
                            tmpSqlCmd.Append("UPDATE " & table.TableName & " ")
                            tmpSqlCmd.Append("SET col_AnimalID = {0} ")
                            tmpSqlCmd.Append("WHERE col_AnimalID= {1}")
                            ' ExecuteCommand sends {0} and {1} as command parameters. Only the
                            ' table name, taken from the mapping, is part of the SQL text.
                            tmpContext.ExecuteCommand(tmpSqlCmd.ToString, tmpAnimalToKeep.col_ID, tmpAnimal1ToCombine.col_ID)

                        End If
                    Next
                Next


                ' The entity to delete is fetched again through tmpContext, because an entity from
                ' m_Context cannot be deleted through a different context.
                tmpContext.tbl_Animals.DeleteOnSubmit(tmpContext.tbl_Animals.SingleOrDefault(Function(f) f.col_ID = tmpAnimal1ToCombine.col_ID))

                tmpContext.SubmitChanges()
                tmpContext.Transaction.Commit()
                ' Blocks the UI thread for one second after the commit, while the full progress
                ' bar stays on screen.
                Threading.Thread.Sleep(1000)

            Catch ex As Exception
                ' Undoes all updates and the delete; the exception is then rethrown.
                tmpContext.Transaction.Rollback()
                Throw
            End Try
        End Using
    End Sub

    Private Function CreateUserUpdateQuery(ByVal pTableName As String, pAnimalId As Integer) As String
        Dim tmpSqlCmd As New StringBuilder
        ' Checks sys.columns, so tables without a col_UserID column are skipped without raising an
        ' error.
        tmpSqlCmd.AppendLine("if exists(select * from sys.columns where Name = N'col_UserID' and Object_ID = Object_ID(N'" & pTableName & "'))")
        tmpSqlCmd.AppendLine("BEGIN")
        ' The UPDATE runs through sp_executesql, so it is compiled only when the column exists.
        ' Naming a missing column directly would make SQL Server reject the whole batch.
        tmpSqlCmd.AppendLine("EXEC sp_executesql N'UPDATE " & pTableName & " SET col_UserID = " & Security.User.UserId & " WHERE col_AnimalID= " & pAnimalId & "'")
        tmpSqlCmd.AppendLine("END")
        Return tmpSqlCmd.ToString
    End Function

    ''' <summary>
    ''' Builds an XML list with one entry. For example, 7 becomes &lt;Animals&gt;&lt;Animal
    ''' AnimalID="7"/&gt;&lt;/Animals&gt;.
    ''' </summary>
    Public Shared Function AnimalXMLSerialize(ByVal pAnimalId As Integer) As String

        Dim tmpXML As New StringBuilder
        tmpXML.Append("<Animals>")
        tmpXML.Append(("<Animal AnimalID=" & Chr(34) & pAnimalId.ToString & Chr(34) & "/>"))
        tmpXML.Append("</Animals>")
        Return tmpXML.ToString
    End Function

    ''' <summary>
    ''' Reverses the XML format built above. It reads the AnimalID attribute of every Animal
    ''' element, in document order.
    ''' </summary>
    Public Shared Function AnimalXMLDeserializeToList(ByVal pCustomField As String) As List(Of Integer)
        Dim tmpAnimalIds As New List(Of Integer)
        Dim tmpXML As New Xml.XmlDocument
        ' With no resolver, LoadXml does not fetch any external resource that the XML refers to.
        tmpXML.XmlResolver = Nothing
        ' Nothing or an empty string gives an empty list. Malformed XML makes LoadXml throw.
        If Not pCustomField Is Nothing AndAlso Not pCustomField = String.Empty Then
            tmpXML.LoadXml(pCustomField)

            Dim nodes As Xml.XmlNodeList = tmpXML.GetElementsByTagName("Animal")
            Dim atts As Xml.XmlAttributeCollection
            For Each node As Xml.XmlNode In nodes
                atts = node.Attributes
                ' Animal elements without an AnimalID attribute are skipped. A value that is not
                ' numeric makes CInt throw.
                If Not atts("AnimalID") Is Nothing Then
                    tmpAnimalIds.Add(CInt(atts("AnimalID").Value))
                End If
            Next
        End If
        Return tmpAnimalIds
    End Function

End Class
