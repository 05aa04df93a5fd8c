Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_DrivingRegion, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_DrivingRegion")>
Partial Public Class tbl_DrivingRegion
    Inherits EntityBase

    ''' <summary>
    ''' Customers whose col_DrivingRegionID equals this col_ID. The set is built in New so the
    ''' getter never returns Nothing.
    ''' </summary>
    Private _tbl_Customers As EntitySet(Of tbl_Customer)

    Public Sub New()
        ' Adding a customer sets its tbl_DrivingRegion to this region, and removing one sets it to
        ' Nothing, so both ends of the link agree.
        _tbl_Customers = New EntitySet(Of tbl_Customer)(Sub(e) e.tbl_DrivingRegion = Me, Sub(e) e.tbl_DrivingRegion = Nothing)
    End Sub

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Association(Name:="tbl_DrivingRegion_tbl_Customer", Storage:="_tbl_Customers", ThisKey:="col_ID", OtherKey:="col_DrivingRegionID")>
    Public Property tbl_Customers As EntitySet(Of tbl_Customer)
        Get
            Return _tbl_Customers
        End Get
        Set(value As EntitySet(Of tbl_Customer))
            ' Assign replaces the contents rather than the set object, so the callbacks from New
            ' stay attached.
            _tbl_Customers.Assign(value)
        End Set
    End Property
End Class
