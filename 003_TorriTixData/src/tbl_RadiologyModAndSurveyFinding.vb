Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_RadiologyModAndSurveyFinding, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_RadiologyModAndSurveyFinding")>
Partial Public Class tbl_RadiologyModAndSurveyFinding
    Inherits EntityBase

    Private _tbl_RadiologyModPro As EntityRef(Of tbl_RadiologyModPro)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Column(DbType:="Int")>
    Public Property col_RadiologyModProID As Integer?

    <Association(Name:="tbl_RadiologyModPro_tbl_RadiologyModAndSurveyFinding", Storage:="_tbl_RadiologyModPro", ThisKey:="col_RadiologyModProID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_RadiologyModPro As tbl_RadiologyModPro
        Get
            Return _tbl_RadiologyModPro.Entity
        End Get
        Set(value As tbl_RadiologyModPro)
            Dim previousValue As tbl_RadiologyModPro = _tbl_RadiologyModPro.Entity
            If previousValue IsNot value OrElse Not _tbl_RadiologyModPro.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_RadiologyModPro.Entity = Nothing
                    previousValue.tbl_RadiologyModAndSurveyFindings.Remove(Me)
                End If
                _tbl_RadiologyModPro.Entity = value
                If value IsNot Nothing Then
                    value.tbl_RadiologyModAndSurveyFindings.Add(Me)
                    col_RadiologyModProID = value.col_ID
                Else
                    col_RadiologyModProID = Nothing
                End If
            End If
        End Set
    End Property
End Class
