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

    <Column(DbType:="Int")>
    Public Property col_VarFormID As Integer?

    <Column(DbType:="NVarChar(100)")>
    Public Property col_VarFormControlName As String

    <Association(Name:="tbl_VarFormControl_tbl_VarFormControlUserData", Storage:="_tbl_VarFormControl", ThisKey:="col_VarFormID,col_VarFormControlName", OtherKey:="col_VarFormID,col_ControlName", IsForeignKey:=True)>
    Public Property tbl_VarFormControl As tbl_VarFormControl
        Get
            Return _tbl_VarFormControl.Entity
        End Get
        Set(value As tbl_VarFormControl)
            Dim previousValue As tbl_VarFormControl = _tbl_VarFormControl.Entity
            If previousValue IsNot value OrElse Not _tbl_VarFormControl.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_VarFormControl.Entity = Nothing
                    previousValue.tbl_VarFormControlUserDatas.Remove(Me)
                End If
                _tbl_VarFormControl.Entity = value
                If value IsNot Nothing Then
                    value.tbl_VarFormControlUserDatas.Add(Me)
                    col_VarFormID = value.col_VarFormID
                    col_VarFormControlName = value.col_ControlName
                Else
                    col_VarFormID = Nothing
                    col_VarFormControlName = Nothing
                End If
            End If
        End Set
    End Property
End Class
