Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_RadiologyModalety, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_RadiologyModalety")>
Partial Public Class tbl_RadiologyModalety
    Inherits EntityBase

    Private _tbl_RadiologyModPros As EntitySet(Of tbl_RadiologyModPro)

    Public Sub New()
        ' Adding a row to this set runs the first callback, which points its tbl_RadiologyModalety
        ' at Me, and removing a row runs the second, which clears it. The field must be built
        ' here, or the getter returns Nothing.
        _tbl_RadiologyModPros = New EntitySet(Of tbl_RadiologyModPro)(Sub(e) e.tbl_RadiologyModalety = Me, Sub(e) e.tbl_RadiologyModalety = Nothing)
    End Sub

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Association(Name:="tbl_RadiologyModalety_tbl_RadiologyModPro", Storage:="_tbl_RadiologyModPros", ThisKey:="col_ID", OtherKey:="col_RadiologyModaletyID")>
    Public Property tbl_RadiologyModPros As EntitySet(Of tbl_RadiologyModPro)
        Get
            Return _tbl_RadiologyModPros
        End Get
        Set(value As EntitySet(Of tbl_RadiologyModPro))
            ' Assign copies the given rows into the existing set, keeping the constructor's
            ' callbacks; the children match on col_RadiologyModaletyID.
            _tbl_RadiologyModPros.Assign(value)
        End Set
    End Property
End Class
