' Declares the controls and private state of a customer search form built on BaseForm. Its fields
' are DevExpress grid columns for customer and animal data, layout groups and items, memo, text
' and check editors, and toolbar items. Every control is declared WithEvents, so methods with
' Handles clauses can bind to their events. The private state holds a search repository, an
' initially empty thread slot, a lock object, and the current search text, control and clicked
' column. Dispose releases the designer's component container before handing off to the base form.
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports Torritix.Shared.Utility
Imports Torritix.Data
Imports Torritix.Shared.LookUpController
Imports Torritix.Shared
Imports Torritix.Controls
Imports Torritix.Journal

''' <summary>
''' Form for search customers in the journal. 
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CustomerSearch
    Inherits Torritix.Journal.BaseForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Customer grid columns. Each is a separate WithEvents field, so renaming one here breaks any
    ''' Handles clause or code that refers to it by name.
    ''' </summary>
    Friend WithEvents colCustomerRegistered As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustomerUpdated As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustomerFirstName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustomerLastName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustomerFullName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustomerVisitAddres As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustomerAddress As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustomerPostalCode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustomerDateOfBirth As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustomerPersonalNumber As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustomerOrgNumber As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustomerProducerNumber As DevExpress.XtraGrid.Columns.GridColumn
    ''' <summary>
    ''' Animal grid columns sit in the same grid-column type as the customer ones.
    ''' </summary>
    Friend WithEvents colAnimalName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAnimalSpecies As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAnimalBirthDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAnimalChipNo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAnimalInsuranceCompany As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAnimalBreed As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAnimalColor As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAnimalGender As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAnimalInsuranceNo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAnimalRegNo As DevExpress.XtraGrid.Columns.GridColumn
    ''' <summary>
    ''' Layout groups split the form into customer, animal and customer contact sections. The
    ''' LayoutControlItem fields between them place individual editors within those sections.
    ''' </summary>
    Friend WithEvents lcCustomerGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lcAnimalGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lcAnimalSpecies As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcAnimalGender As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcAnimalBirthDate As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcAnimalChipNo As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcAnimalInsurance As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcAnimalID As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcAnimalBreed As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcAnimalColor As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcAnimalSent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcAnimalConfirm As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcAnimalOtherRegNo As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcAnimalInsuranceNo As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcAnimalPassport As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcCustomerContact As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents colContactType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colCustomerType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colScore As DevExpress.XtraGrid.Columns.GridColumn
    ''' <summary>
    ''' Editors for comments, type, species, breed, gender, color and inactivation. The two
    ''' CheckEdit fields show the inactivated flags as boxes rather than text.
    ''' </summary>
    Friend WithEvents txtAnimalComment As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents txtCustomerComment As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents lcAnimalComment As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtCustomerType As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtAnimalSpecies As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtAnimalBreed As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtAnimalGeneder As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtAnimalColor As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtAnimalInactivatedDueTo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lcAnimalInactivatedDueTo As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents colAnimalInactivatedDueTo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAnimalPassport As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnPrint As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ToolTipController As DevExpress.Utils.ToolTipController
    Friend WithEvents lcAnimalName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtAnimalInactivated As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtCustomerInactivated As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lcAnimalInactivated As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcCustomerInactivated As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtSearchResult As DevExpress.XtraBars.BarStaticItem

    ''' <summary>
    ''' Created by a field initializer, which runs before the constructor body. The repository
    ''' therefore already exists when InitializeComponent is called.
    ''' </summary>
    Private m_CustomerSearch As New CustomerSearchRepository

    ''' <summary>
    ''' Starts as Nothing, so a thread exists only after one is assigned here. Any check on it must
    ''' allow for Nothing.
    ''' </summary>
    Private m_SearchThread As System.Threading.Thread = Nothing
    ''' <summary>
    ''' Created once per form and never reassigned, so every SyncLock on it uses the same monitor.
    ''' Because the field is private, outside code cannot lock on it.
    ''' </summary>
    Private m_SyncLock As Object = New Object
    ''' <summary>
    ''' Nothing until assigned. It holds a single control reference.
    ''' </summary>
    Private m_SearchControl As Control
    ''' <summary>
    ''' Starts as String.Empty rather than Nothing, so comparisons and Length checks work before any
    ''' search text is stored.
    ''' </summary>
    Private m_SearchText As String = String.Empty
    ''' <summary>
    ''' Holds one grid column and is Nothing until set.
    ''' </summary>
    Private m_ClickedColumn As GridColumn

    ''' <summary>
    ''' By the time InitializeComponent runs, the repository, lock object and empty search text are
    ''' already in place.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from finalization, where managed objects must
            ' not be touched. components can also be Nothing when no container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
