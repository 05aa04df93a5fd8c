Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_WorkTimeTemplate, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_WorkTimeTemplate")>
Partial Public Class tbl_WorkTimeTemplate
    Inherits EntityBase

    Private _tbl_WorkTimes As EntitySet(Of tbl_WorkTime)

    Public Sub New()
        ' Added work times get their tbl_WorkTimeTemplate set to this template, and removed ones
        ' have it set to Nothing.
        _tbl_WorkTimes = New EntitySet(Of tbl_WorkTime)(Sub(e) e.tbl_WorkTimeTemplate = Me, Sub(e) e.tbl_WorkTimeTemplate = Nothing)
    End Sub

    Public Overrides Function GetID() As Integer
        ' Example: a template created in code and not yet submitted returns 0.
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' Work times point back through col_WorkTimeTemplateID. A template with none has an empty set
    ''' rather than Nothing.
    ''' </summary>
    <Association(Name:="tbl_WorkTimeTemplate_tbl_WorkTime", Storage:="_tbl_WorkTimes", ThisKey:="col_ID", OtherKey:="col_WorkTimeTemplateID")>
    Public Property tbl_WorkTimes As EntitySet(Of tbl_WorkTime)
        Get
            Return _tbl_WorkTimes
        End Get
        Set(value As EntitySet(Of tbl_WorkTime))
            _tbl_WorkTimes.Assign(value)
        End Set
    End Property
End Class
