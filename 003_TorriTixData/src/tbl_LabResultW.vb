Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_LabResultWS, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_LabResultWS")>
Partial Public Class tbl_LabResultW
    Inherits EntityBase

    ''' <summary>
    ''' The three EntityRefs hold parents and start with Entity Nothing. The set of sub-results is
    ''' built in the constructor.
    ''' </summary>
    Private _tbl_User As EntityRef(Of tbl_User)
    Private _tbl_LabOrderW As EntityRef(Of tbl_LabOrderW)
    Private _tbl_EnumValue As EntityRef(Of tbl_EnumValue)
    Private _tbl_LabResultSubWs As EntitySet(Of tbl_LabResultSubW)

    ''' <summary>
    ''' Adding a sub-result to the set points its tbl_LabResultW at this result. Removing it sets
    ''' that reference to Nothing.
    ''' </summary>
    Public Sub New()
        _tbl_LabResultSubWs = New EntitySet(Of tbl_LabResultSubW)(Sub(e) e.tbl_LabResultW = Me, Sub(e) e.tbl_LabResultW = Nothing)
    End Sub

    ''' <summary>
    ''' Returns the identity key, which stays 0 until the row is inserted and AutoSync.OnInsert
    ''' reads the generated value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Column(DbType:="Int")>
    Public Property col_ResponsibleUserID As Integer?

    ''' <summary>
    ''' This holds the key of a tbl_LabOrderW row, since the association below names this column as
    ''' its ThisKey.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_LabOrderID As Integer?

    <Column(DbType:="Int")>
    Public Property col_CalculatedLabResultStatusEnumID As Integer?

    <Association(Name:="tbl_User_tbl_LabResultW", Storage:="_tbl_User", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User As tbl_User
        Get
            Return _tbl_User.Entity
        End Get
        Set(value As tbl_User)
            ' The lambda keeps col_ResponsibleUserID equal to the assigned user's col_ID, or
            ' Nothing when the user is cleared. p.tbl_LabResultWs names the user's side of the
            ' link.
            EntityAssociation.AssignParent(Me, _tbl_User, value, Function(p) p.tbl_LabResultWs, Sub(p) If p IsNot Nothing Then col_ResponsibleUserID = p.col_ID Else col_ResponsibleUserID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_LabOrderW_tbl_LabResultW", Storage:="_tbl_LabOrderW", ThisKey:="col_LabOrderID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_LabOrderW As tbl_LabOrderW
        Get
            Return _tbl_LabOrderW.Entity
        End Get
        Set(value As tbl_LabOrderW)
            EntityAssociation.AssignParent(Me, _tbl_LabOrderW, value, Function(p) p.tbl_LabResultWs, Sub(p) If p IsNot Nothing Then col_LabOrderID = p.col_ID Else col_LabOrderID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' The calculated status is a tbl_EnumValue row. Assigning one with col_ID 5 writes 5 into
    ''' col_CalculatedLabResultStatusEnumID.
    ''' </summary>
    <Association(Name:="tbl_EnumValue_tbl_LabResultW", Storage:="_tbl_EnumValue", ThisKey:="col_CalculatedLabResultStatusEnumID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_EnumValue As tbl_EnumValue
        Get
            Return _tbl_EnumValue.Entity
        End Get
        Set(value As tbl_EnumValue)
            EntityAssociation.AssignParent(Me, _tbl_EnumValue, value, Function(p) p.tbl_LabResultWs, Sub(p) If p IsNot Nothing Then col_CalculatedLabResultStatusEnumID = p.col_ID Else col_CalculatedLabResultStatusEnumID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_LabResultW_tbl_LabResultSubW", Storage:="_tbl_LabResultSubWs", ThisKey:="col_ID", OtherKey:="col_LabResultID")>
    Public Property tbl_LabResultSubWs As EntitySet(Of tbl_LabResultSubW)
        Get
            Return _tbl_LabResultSubWs
        End Get
        Set(value As EntitySet(Of tbl_LabResultSubW))
            ' Assign swaps in value's sub-results. The callbacks from the constructor update the
            ' tbl_LabResultW of each sub-result that moves.
            _tbl_LabResultSubWs.Assign(value)
        End Set
    End Property
End Class
