Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_LabSampleType, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_LabSampleType")>
Partial Public Class tbl_LabSampleType
    Inherits EntityBase

    ''' <summary>
    ''' One sample type owns many analyses and many basic charges. Both sets join on the child's
    ''' col_LabSampleTypeID column.
    ''' </summary>
    Private _tbl_LabAnalysis As EntitySet(Of tbl_LabAnalysi)
    Private _tbl_LabBasicCharges As EntitySet(Of tbl_LabBasicCharge)

    ''' <summary>
    ''' Each set's add callback points the child's tbl_LabSampleType at this type, and its remove
    ''' callback sets it to Nothing. So adding an analysis here also links it back.
    ''' </summary>
    Public Sub New()
        _tbl_LabAnalysis = New EntitySet(Of tbl_LabAnalysi)(Sub(e) e.tbl_LabSampleType = Me, Sub(e) e.tbl_LabSampleType = Nothing)
        _tbl_LabBasicCharges = New EntitySet(Of tbl_LabBasicCharge)(Sub(e) e.tbl_LabSampleType = Me, Sub(e) e.tbl_LabSampleType = Nothing)
    End Sub

    ''' <summary>
    ''' Returns col_ID, which is 0 before the insert and the database identity after it, via
    ''' AutoSync.OnInsert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Association(Name:="tbl_LabSampleType_tbl_LabAnalysi", Storage:="_tbl_LabAnalysis", ThisKey:="col_ID", OtherKey:="col_LabSampleTypeID")>
    Public Property tbl_LabAnalysis As EntitySet(Of tbl_LabAnalysi)
        Get
            Return _tbl_LabAnalysis
        End Get
        Set(value As EntitySet(Of tbl_LabAnalysi))
            ' Assign replaces the analyses with value's and runs the callbacks, so each removed
            ' analysis loses its link and each added one gains it.
            _tbl_LabAnalysis.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_LabSampleType_tbl_LabBasicCharge", Storage:="_tbl_LabBasicCharges", ThisKey:="col_ID", OtherKey:="col_LabSampleTypeID")>
    Public Property tbl_LabBasicCharges As EntitySet(Of tbl_LabBasicCharge)
        Get
            Return _tbl_LabBasicCharges
        End Get
        Set(value As EntitySet(Of tbl_LabBasicCharge))
            _tbl_LabBasicCharges.Assign(value)
        End Set
    End Property
End Class
