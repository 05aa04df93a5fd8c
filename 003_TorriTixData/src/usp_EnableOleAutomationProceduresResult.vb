' Holds one result row with a required text name and four nullable integer values, which LINQ to
' SQL fills via the fields each ColumnAttribute names in Storage. The setters are for manual use
' only and skip writes of an equal value. No logic or state links the members, so they may be set
' in any order.
Imports System.Data.Linq

Public Class usp_EnableOleAutomationProceduresResult
    Private _name As String
    
    Private _minimum As System.Nullable(Of Integer)
    
    Private _maximum As System.Nullable(Of Integer)
    
    Private _config_value As System.Nullable(Of Integer)
    
    Private _run_value As System.Nullable(Of Integer)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' name is the only column declared NOT NULL, and CanBeNull:=False records that for the
    ''' mapping. The field may still hold Nothing before a row is loaded or after the setter is
    ''' given Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_name", DbType:="NVarChar(35) NOT NULL", CanBeNull:=false)>  _
    Public Property name() As String
        Get
            Return Me._name
        End Get
        Set
            If (String.Equals(Me._name, value) = false) Then
                Me._name = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_minimum", DbType:="Int")>  _
    Public Property minimum() As System.Nullable(Of Integer)
        Get
            Return Me._minimum
        End Get
        Set
            ' Each Int column without NOT NULL becomes Nullable(Of Integer), so an empty minimum
            ' and a minimum of 0 stay distinct. Equals skips the write only when both sides are
            ' empty or hold the same number.
            If (Me._minimum.Equals(value) = false) Then
                Me._minimum = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_maximum", DbType:="Int")>  _
    Public Property maximum() As System.Nullable(Of Integer)
        Get
            Return Me._maximum
        End Get
        Set
            If (Me._maximum.Equals(value) = false) Then
                Me._maximum = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_config_value", DbType:="Int")>  _
    Public Property config_value() As System.Nullable(Of Integer)
        Get
            Return Me._config_value
        End Get
        Set
            ' config_value and run_value are independent fields. Nothing here keeps them equal or
            ' checks them against minimum and maximum.
            If (Me._config_value.Equals(value) = false) Then
                Me._config_value = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_run_value", DbType:="Int")>  _
    Public Property run_value() As System.Nullable(Of Integer)
        Get
            Return Me._run_value
        End Get
        Set
            If (Me._run_value.Equals(value) = false) Then
                Me._run_value = value
            End If
        End Set
    End Property
End Class
