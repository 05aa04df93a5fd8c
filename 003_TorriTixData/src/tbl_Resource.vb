Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_Resource, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_Resource")>
Partial Public Class tbl_Resource
    Inherits EntityBase

    Private _tbl_TimeReservations As EntitySet(Of tbl_TimeReservation)

    Public Sub New()
        ' The callbacks point each added tbl_TimeReservation's tbl_Resource at Me and clear it on
        ' removal. The set is built here so the getter never returns Nothing.
        _tbl_TimeReservations = New EntitySet(Of tbl_TimeReservation)(Sub(e) e.tbl_Resource = Me, Sub(e) e.tbl_Resource = Nothing)
    End Sub

    ''' <summary>
    ''' Returns col_ID, which is 0 until the row is inserted.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' Reservations match on col_ResourceID. The setter fills this set instead of replacing it, so
    ''' these callbacks stay in effect.
    ''' </summary>
    <Association(Name:="tbl_Resource_tbl_TimeReservation", Storage:="_tbl_TimeReservations", ThisKey:="col_ID", OtherKey:="col_ResourceID")>
    Public Property tbl_TimeReservations As EntitySet(Of tbl_TimeReservation)
        Get
            Return _tbl_TimeReservations
        End Get
        Set(value As EntitySet(Of tbl_TimeReservation))
            _tbl_TimeReservations.Assign(value)
        End Set
    End Property
End Class
