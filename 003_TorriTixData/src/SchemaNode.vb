' Stores the given data context in each new SchemaNode and starts its last id at -1.
Imports System.Data.Sql
Imports System.Data.Linq

Partial Public Class TorriTixDataContext
  Inherits DataContext


  Partial Public NotInheritable Class SchemaNode

    Private m_LastId As Integer = -1

    Sub New(ByVal DbContext As TorriTixDataContext)
      Context = DbContext
    End Sub

  End Class


End Class
