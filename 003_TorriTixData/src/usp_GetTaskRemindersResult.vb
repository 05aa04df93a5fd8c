' Carries one task-reminder row for LINQ to SQL: an id, subject and text, an optional assigned
' user and role, and department and clinic id lists stored as text. Loading writes the private
' fields named by each Storage argument and bypasses the setters. The setters are kept for manual
' use and store only values that differ from the current ones. No member reads another, so
' properties may be set in any order.
Imports System.Data.Linq

Public Class usp_GetTaskRemindersResult
    Private _col_ID As Integer
    Private _col_Subject As String
    Private _col_Text As String
    Private _col_AssignedToUserID As System.Nullable(Of Integer)
    Private _col_AssignedToUserRoleNameID As System.Nullable(Of Integer)
    ''' <summary>
    ''' Department and clinic ids each come as a single NVarChar(50) string, not a collection.
    ''' Nothing in this class parses, splits or validates their contents.
    ''' </summary>
    Private _col_DepartmentIDs As String
    Private _col_ClinicIDs As String

    Public Sub New()
        MyBase.New
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", DbType:="Int NOT NULL")> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Subject is the only text column marked NOT NULL with CanBeNull:=False. The setter still
    ''' accepts Nothing, since only the mapping uses that flag.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Subject", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False)> _
    Public Property col_Subject() As String
        Get
            Return Me._col_Subject
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Subject, value) = False) Then
                Me._col_Subject = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' NVarChar(MAX) sets no length limit on the column, and the String property imposes none
    ''' either.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Text", DbType:="NVarChar(MAX)")> _
    Public Property col_Text() As String
        Get
            Return Me._col_Text
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Text, value) = False) Then
                Me._col_Text = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both assignment targets are nullable and independent, so a row can carry a user, a role,
    ''' both or neither. The class does not require either one.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AssignedToUserID", DbType:="Int")> _
    Public Property col_AssignedToUserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_AssignedToUserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_AssignedToUserID.Equals(value) = False) Then
                Me._col_AssignedToUserID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AssignedToUserRoleNameID", DbType:="Int")> _
    Public Property col_AssignedToUserRoleNameID() As System.Nullable(Of Integer)
        Get
            Return Me._col_AssignedToUserRoleNameID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nothing over Nothing is skipped, and so is 7 over 7; a change from 7 to Nothing is
            ' stored.
            If (Me._col_AssignedToUserRoleNameID.Equals(value) = False) Then
                Me._col_AssignedToUserRoleNameID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentIDs", DbType:="NVarChar(50)")> _
    Public Property col_DepartmentIDs() As String
        Get
            Return Me._col_DepartmentIDs
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_DepartmentIDs, value) = False) Then
                Me._col_DepartmentIDs = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ClinicIDs", DbType:="NVarChar(50)")> _
    Public Property col_ClinicIDs() As String
        Get
            Return Me._col_ClinicIDs
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ClinicIDs, value) = False) Then
                Me._col_ClinicIDs = value
            End If
        End Set
    End Property
End Class
