' Supplies EntityBase with this entity's primary key as its ID.
Imports System

Partial Public Class tbl_DiagnosisLocation : Inherits EntityBase

#Region "Overrides"
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function


#End Region

End Class
