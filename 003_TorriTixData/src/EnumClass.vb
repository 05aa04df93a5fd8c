' Serves as the base for enum-like classes whose values are shared instances carrying an integer
' ID and a description. ToString and DisplayText both yield that description. GetEnumValues
' collects a subclass's values by reflection, and ContainsID checks an untyped list source for a
' given ID.
Imports System.Reflection

Public MustInherit Class EnumClass
    Private m_ID As Integer
    Private m_Description As String
    Public Sub New(ByVal id As Integer, ByVal description As String)
        m_ID = id
        m_Description = description
    End Sub
    Public Overridable ReadOnly Property ID() As Integer
        Get
            Return m_ID
        End Get
    End Property

    Public Overridable ReadOnly Property Description() As String
        Get
            Return m_Description
        End Get
    End Property

    Public Overridable ReadOnly Property DisplayText() As String
        Get
            Return Description
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return m_Description
    End Function

    ''' <summary>
    ''' Reads each public property of T whose type is exactly T and calls GetValue with no target,
    ''' so those properties must be shared. The result follows the order GetProperties returns.
    ''' </summary>
    Public Shared Function GetEnumValues(Of T As EnumClass)() As List(Of T)
        Dim t1 As Type = GetType(T)
        Dim list As PropertyInfo() = t1.GetProperties()
        Dim result As New List(Of T)
        For Each p In list
            If p.CanRead And p.PropertyType = t1 Then
                result.Add(CType(p.GetValue(Nothing), T))
            End If
        Next
        Return result
    End Function

    Public Shared Function ContainsID(ByVal dataSource As Object, ByVal id As Integer) As Boolean
        ' A List(Of AnimalTypeInfo) passes this cast through interface covariance. A source that
        ' isn't enumerable as EnumClass, such as a list of strings, becomes Nothing and yields
        ' False instead of an error.
        Dim enumSource As IEnumerable(Of Torritix.Data.EnumClass) = TryCast(dataSource, IEnumerable(Of Torritix.Data.EnumClass))
        If enumSource IsNot Nothing Then Return enumSource.Any(Function(e) e.ID = id)
        Return False
    End Function
End Class
