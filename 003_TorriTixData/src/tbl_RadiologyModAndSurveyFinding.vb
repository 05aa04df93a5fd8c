Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_RadiologyModAndSurveyFinding, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_RadiologyModAndSurveyFinding")>
Partial Public Class tbl_RadiologyModAndSurveyFinding
    Inherits EntityBase

    Private _tbl_RadiologyModPro As EntityRef(Of tbl_RadiologyModPro)

    ''' <summary>
    ''' Returns col_ID, which stays 0 until insert fills in the IDENTITY value.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' Nullable key behind tbl_RadiologyModPro; null leaves the finding without a linked row.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_RadiologyModProID As Integer?

    <Association(Name:="tbl_RadiologyModPro_tbl_RadiologyModAndSurveyFinding", Storage:="_tbl_RadiologyModPro", ThisKey:="col_RadiologyModProID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_RadiologyModPro As tbl_RadiologyModPro
        Get
            Return _tbl_RadiologyModPro.Entity
        End Get
        Set(value As tbl_RadiologyModPro)
            ' Passes the parent's tbl_RadiologyModAndSurveyFindings set to AssignParent. Because
            ' col_RadiologyModProID is nullable, clearing the link stores null, while linking to a
            ' parent that has not been inserted yet copies its current col_ID of 0.
            EntityAssociation.AssignParent(Me, _tbl_RadiologyModPro, value, Function(p) p.tbl_RadiologyModAndSurveyFindings, Sub(p) If p IsNot Nothing Then col_RadiologyModProID = p.col_ID Else col_RadiologyModProID = Nothing)
        End Set
    End Property
End Class
