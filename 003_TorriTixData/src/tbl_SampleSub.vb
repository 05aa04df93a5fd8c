Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_SampleSub, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_SampleSub")>
Partial Public Class tbl_SampleSub
    Inherits EntityBase

    Private _tbl_Sample As EntityRef(Of tbl_Sample)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Column(DbType:="Int")>
    Public Property col_SampleID As Integer?

    <Association(Name:="tbl_Sample_tbl_SampleSub", Storage:="_tbl_Sample", ThisKey:="col_SampleID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Sample As tbl_Sample
        Get
            Return _tbl_Sample.Entity
        End Get
        Set(value As tbl_Sample)
            Dim previousValue As tbl_Sample = _tbl_Sample.Entity
            If previousValue IsNot value OrElse Not _tbl_Sample.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_Sample.Entity = Nothing
                    previousValue.tbl_SampleSubs.Remove(Me)
                End If
                _tbl_Sample.Entity = value
                If value IsNot Nothing Then
                    value.tbl_SampleSubs.Add(Me)
                    col_SampleID = value.col_ID
                Else
                    col_SampleID = Nothing
                End If
            End If
        End Set
    End Property
End Class
