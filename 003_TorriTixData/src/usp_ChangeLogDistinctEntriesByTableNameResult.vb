' Represents one change-log result row: a non-null integer row id, a nullable DateTime and a name.
' LINQ to SQL fills these through the Storage fields, bypassing the setters, which write only when
' the new value differs.
Imports System.Data.Linq

Public Class usp_ChangeLogDistinctEntriesByTableNameResult
    Private _col_ROWID As Integer
    Private _col_TimeInSeconds As System.Nullable(Of DateTime)
    Private _col_Name As String

    Public Sub New()
        MyBase.New
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ROWID", DbType:="Int NOT NULL")> _
    Public Property col_ROWID() As Integer
        Get
            Return Me._col_ROWID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ROWID = value) = False) Then
                Me._col_ROWID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Despite its name, this property holds a nullable DateTime read from a DateTime column, so
    ''' Nothing stands for a null time. A different time of day counts as a change.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TimeInSeconds", DbType:="DateTime")> _
    Public Property col_TimeInSeconds() As System.Nullable(Of DateTime)
        Get
            Return Me._col_TimeInSeconds
        End Get
        Set(ByVal value As System.Nullable(Of DateTime))
            If (Me._col_TimeInSeconds.Equals(value) = False) Then
                Me._col_TimeInSeconds = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(100)")> _
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(ByVal value As String)
            ' Two Nothing names compare equal and skip the write; otherwise the comparison is
            ' ordinal.
            If (String.Equals(Me._col_Name, value) = False) Then
                Me._col_Name = value
            End If
        End Set
    End Property
End Class
