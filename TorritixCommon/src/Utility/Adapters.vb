Imports System.ComponentModel
Imports DevExpress.XtraGrid.Views.Base

Namespace Torritix.Utility

    ''' <summary>A repository of detail records belonging to one root record.</summary>
    Public Interface IDetailRepository(Of T)
        Function FindAll() As List(Of T)
    End Interface

    ''' <summary>Something that shows the details of the focused root record.</summary>
    Public Interface IDetailAdapter(Of TModel)
        Sub ShowDetailsOf(pModel As TModel)
    End Interface

    ''' <summary>
    ''' Shows a repository's root records in a grid view and keeps the details in step with the focused record.
    ''' The list is read again when the repository reports a save or a delete.
    ''' </summary>
    Public Class RootAdapter(Of TModel As Class)

        Private ReadOnly m_View As ColumnView
        Private ReadOnly m_Repository As IRootRepository(Of TModel)
        Private ReadOnly m_Details As New List(Of IDetailAdapter(Of TModel))

        Public Sub New(pView As ColumnView, pRepository As IRootRepository(Of TModel))
            m_View = pView
            m_Repository = pRepository
            AddHandler m_View.FocusedRowChanged, Sub(s, e) ShowDetails()
            AddHandler m_Repository.ChangeNotification, Sub(s, e) Reload()
            Reload()
        End Sub

        Public ReadOnly Property FocusedModel As TModel
            Get
                Return TryCast(m_View.GetFocusedRow(), TModel)
            End Get
        End Property

        Public Sub AddDetail(pDetail As IDetailAdapter(Of TModel))
            m_Details.Add(pDetail)
            pDetail.ShowDetailsOf(FocusedModel)
        End Sub

        ''' <summary>Adds a new record to the list the grid shows (the form may have put its own there) and focuses it.</summary>
        Public Sub Add(pModel As TModel)
            CType(m_View.GridControl.DataSource, IList).Add(pModel)
            m_View.RefreshData()
            Focus(pModel)
        End Sub

        Public Sub Reload()
            Dim focused = FocusedModel
            m_View.GridControl.DataSource = New BindingList(Of TModel)(m_Repository.FindAll())
            m_View.RefreshData()
            If focused IsNot Nothing Then Focus(focused)
            ShowDetails()
        End Sub

        Private Sub Focus(pModel As TModel)
            For i = 0 To m_View.RowCount - 1
                If Object.Equals(m_View.GetRow(i), pModel) Then
                    m_View.FocusedRowHandle = i
                    Exit For
                End If
            Next
        End Sub

        Private Sub ShowDetails()
            Dim model = FocusedModel
            For Each d In m_Details
                d.ShowDetailsOf(model)
            Next
        End Sub

    End Class

    ''' <summary>Shows, in a grid view, the detail records of the root record focused in a RootAdapter.</summary>
    Public Class DetailAdapter(Of TModel As Class, TDetail)
        Implements IDetailAdapter(Of TModel)

        Private ReadOnly m_View As ColumnView
        Private ReadOnly m_RepositoryOf As Func(Of TModel, IDetailRepository(Of TDetail))
        Private ReadOnly m_Load As Func(Of TModel, IDetailRepository(Of TDetail), List(Of TDetail))

        Public Sub New(pView As ColumnView, pRepositoryOf As Func(Of TModel, IDetailRepository(Of TDetail)), pLoad As Func(Of TModel, IDetailRepository(Of TDetail), List(Of TDetail)))
            m_View = pView
            m_RepositoryOf = pRepositoryOf
            m_Load = pLoad
        End Sub

        ''' <summary>The repository of the details shown (Nothing while no root record is focused).</summary>
        Public Property Repository As IDetailRepository(Of TDetail)

        Public Sub ShowDetailsOf(pModel As TModel) Implements IDetailAdapter(Of TModel).ShowDetailsOf
            If pModel Is Nothing Then
                Repository = Nothing
                m_View.GridControl.DataSource = Nothing
            Else
                Repository = m_RepositoryOf(pModel)
                m_View.GridControl.DataSource = New BindingList(Of TDetail)(m_Load(pModel, Repository))
            End If
            m_View.RefreshData()
        End Sub

    End Class

End Namespace
