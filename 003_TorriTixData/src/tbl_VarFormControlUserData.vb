Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_VarFormControlUserData, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_VarFormControlUserData")>
Partial Public Class tbl_VarFormControlUserData
    Inherits EntityBase

    Private _tbl_VarFormControl As EntityRef(Of tbl_VarFormControl)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' This is only half of the link to a control, which is identified by this form ID together
    ''' with col_VarFormControlName rather than by a single ID.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_VarFormID As Integer?

    <Column(DbType:="NVarChar(100)")>
    Public Property col_VarFormControlName As String

    ''' <summary>
    ''' This is a composite foreign key: col_VarFormID and col_VarFormControlName match the
    ''' control's col_VarFormID and col_ControlName, in that order.
    ''' </summary>
    <Association(Name:="tbl_VarFormControl_tbl_VarFormControlUserData", Storage:="_tbl_VarFormControl", ThisKey:="col_VarFormID,col_VarFormControlName", OtherKey:="col_VarFormID,col_ControlName", IsForeignKey:=True)>
    Public Property tbl_VarFormControl As tbl_VarFormControl
        Get
            Return _tbl_VarFormControl.Entity
        End Get
        Set(value As tbl_VarFormControl)
            ' In a single-line If, colon-joined statements belong to the branch they follow. Both
            ' key parts are therefore copied together or both cleared to null (Integer? and
            ' String).
            EntityAssociation.AssignParent(Me, _tbl_VarFormControl, value, Function(p) p.tbl_VarFormControlUserDatas, Sub(p) If p IsNot Nothing Then col_VarFormID = p.col_VarFormID : col_VarFormControlName = p.col_ControlName Else col_VarFormID = Nothing : col_VarFormControlName = Nothing)
        End Set
    End Property
End Class
