' Adds display text and a pending flag to the stock-count entity. It formats its date columns as
' short dates and looks up the creating user's name from the users table once per instance.
Imports System.Data.Linq.Mapping
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Data.Linq

Partial Public Class tbl_InventoryStockCount
    Inherits EntityBase

    Private m_CreatedByDisplay As String

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function


    Public ReadOnly Property DateStartedDisplay As String
        Get
            Return col_DateStarted.ToShortDateString
        End Get
    End Property


    Public ReadOnly Property CreatedByDisplay As String
        Get
            ' Nothing means the name has not been looked up yet. An empty string means it was
            ' looked up but no user matched, so that case also skips a repeat query.
            If m_CreatedByDisplay Is Nothing Then
                Using dc As New TorriTixDataContext
                    Dim o As tbl_User = dc.tbl_Users.Where(Function(u) u.col_ID = col_CreatedByUserID).FirstOrDefault
                    If o IsNot Nothing Then
                        m_CreatedByDisplay = o.col_UserName
                    Else
                        m_CreatedByDisplay = ""
                    End If
                End Using
            End If
            Return m_CreatedByDisplay
        End Get
    End Property

    Public ReadOnly Property DateCompletedDisplay As String
        Get
            If col_DateCompleted.HasValue Then
                Return col_DateCompleted.Value.ToShortDateString
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property IsPending As Boolean
        Get
            ' A count is pending exactly when DateCompletedDisplay is blank.
            Return Not col_DateCompleted.HasValue
        End Get
    End Property

End Class
