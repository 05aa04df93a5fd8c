Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_SampleSub, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_SampleSub")>
Partial Public Class tbl_SampleSub
    Inherits EntityBase

    ''' <summary>
    ''' Holds the parent sample. An uninitialized EntityRef structure returns Nothing from Entity
    ''' until LINQ to SQL fills it through the Storage name or the setter below changes it.
    ''' </summary>
    Private _tbl_Sample As EntityRef(Of tbl_Sample)

    ''' <summary>
    ''' Returns the identity key. For a new row this is 0 until SubmitChanges inserts it and
    ''' AutoSync copies the generated value back.
    ''' </summary>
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
            EntityAssociation.AssignParent(Me, _tbl_Sample, value, Function(p) p.tbl_SampleSubs, Sub(p) If p IsNot Nothing Then col_SampleID = p.col_ID Else col_SampleID = Nothing)
        End Set
    End Property
End Class
