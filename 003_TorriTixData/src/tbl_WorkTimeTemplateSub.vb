Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_WorkTimeTemplateSub, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_WorkTimeTemplateSub")>
Partial Public Class tbl_WorkTimeTemplateSub
    Inherits EntityBase

    Private _tbl_TimeReservationStatus As EntityRef(Of tbl_TimeReservationStatus)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' The column is nullable, so a sub row may have no reservation status, in which case
    ''' tbl_TimeReservationStatus returns Nothing.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_TimeReservationStatusID As Integer?

    ''' <summary>
    ''' The status parent is shared with the translation records. tbl_TimeReservationStatus exposes
    ''' both tbl_WorkTimeTemplateSubs and tbl_TimeReservationStatusTranslations, each matched on the
    ''' status's col_ID.
    ''' </summary>
    <Association(Name:="tbl_TimeReservationStatus_tbl_WorkTimeTemplateSub", Storage:="_tbl_TimeReservationStatus", ThisKey:="col_TimeReservationStatusID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_TimeReservationStatus As tbl_TimeReservationStatus
        Get
            Return _tbl_TimeReservationStatus.Entity
        End Get
        Set(value As tbl_TimeReservationStatus)
            ' Example: assigning a status whose col_ID is 5 sets col_TimeReservationStatusID to 5;
            ' assigning Nothing sets it to null.
            EntityAssociation.AssignParent(Me, _tbl_TimeReservationStatus, value, Function(p) p.tbl_WorkTimeTemplateSubs, Sub(p) If p IsNot Nothing Then col_TimeReservationStatusID = p.col_ID Else col_TimeReservationStatusID = Nothing)
        End Set
    End Property
End Class
