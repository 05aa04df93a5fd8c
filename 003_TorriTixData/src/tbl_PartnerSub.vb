Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_PartnerSub, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_PartnerSub")>
Partial Public Class tbl_PartnerSub
    Inherits EntityBase

    Private _tbl_Partner As EntityRef(Of tbl_Partner)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Column(DbType:="Int")>
    Public Property col_PartnerID As Integer?

    <Association(Name:="tbl_Partner_tbl_PartnerSub", Storage:="_tbl_Partner", ThisKey:="col_PartnerID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Partner As tbl_Partner
        Get
            Return _tbl_Partner.Entity
        End Get
        Set(value As tbl_Partner)
            Dim previousValue As tbl_Partner = _tbl_Partner.Entity
            If previousValue IsNot value OrElse Not _tbl_Partner.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_Partner.Entity = Nothing
                    previousValue.tbl_PartnerSubs.Remove(Me)
                End If
                _tbl_Partner.Entity = value
                If value IsNot Nothing Then
                    value.tbl_PartnerSubs.Add(Me)
                    col_PartnerID = value.col_ID
                Else
                    col_PartnerID = Nothing
                End If
            End If
        End Set
    End Property
End Class
