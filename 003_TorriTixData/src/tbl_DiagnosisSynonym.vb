' Maps one row of dbo.tbl_DiagnosisSynonym for LINQ to SQL and stamps it with the current user
' just before it is written. ContextOnSubmit overrides the base entity's submit hook and receives
' the pending change action. For inserts and updates it sets col_UserID from User.UserId, and for
' deletes it leaves the row untouched. The column properties use the same compare, notify, write,
' notify pattern as the other mapped entities.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Security
Imports System.Workflow.Activities.Rules

<Table([Name]:="dbo.tbl_DiagnosisSynonym")> _
Public Class tbl_DiagnosisSynonym
    Inherits Torritix.Data.EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private _col_ID As Integer

    Private _col_Code As String

    Private _col_Synonym As String

    ''' <summary>
    ''' Non-nullable Date for a DateTime NOT NULL column; nothing in this class sets it, so it must
    ''' be assigned before the row is saved.
    ''' </summary>
    Private _col_LastUpdated As Date

    Private _col_UserID As Integer

    ''' <summary>
    ''' Any action other than Insert or Update matches no case and leaves the row as it is.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As DataContext, ByVal pChangeAction As ChangeAction)
        Select Case pChangeAction
            Case System.Data.Linq.ChangeAction.Insert, System.Data.Linq.ChangeAction.Update

                ' Going through the property raises change events, and the value is skipped when
                ' it already equals the stored ID.
                Me.col_UserID = User.UserId

        End Select
    End Sub

    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function


    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' IDENTITY key, generated by the database and copied back by AutoSync.OnInsert.
    ''' </summary>
    <Column([Storage]:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column([Storage]:="_col_Code", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_Code() As String
        Get
            Return Me._col_Code
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Code, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Code = value
                Me.SendPropertyChanged("col_Code")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NOT NULL with CanBeNull false, but the setter still accepts Nothing; only the database
    ''' rejects it.
    ''' </summary>
    <Column([Storage]:="_col_Synonym", DbType:= "NVarChar(200) NOT NULL", CanBeNull:=false)>
    Public Property col_Synonym() As String
        Get
            Return Me._col_Synonym
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Synonym, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Synonym = value
                Me.SendPropertyChanged("col_Synonym")
            End If
        End Set
    End Property

    <Column([Storage]:="_col_LastUpdated", DbType := "DateTime NOT NULL")>
    Public Property col_LastUpdated() As Date
        Get
            Return Me._col_LastUpdated
        End Get
        Set(ByVal value As Date)
            ' Date is a value type, so the plain <> comparison is enough and no null case arises.
            If (Me._col_LastUpdated <> value) Then
                Me.SendPropertyChanging()
                Me._col_LastUpdated = value
                Me.SendPropertyChanged("col_LastUpdated")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int NOT NULL; ContextOnSubmit overwrites whatever a caller put here before an insert or
    ''' update is written.
    ''' </summary>
    <Column([Storage]:="_col_UserID", DbType := "Int NOT NULL")>
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_UserID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised before the field changes, using the shared empty-named arguments.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' One shared instance avoids allocating an argument object on each change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

End Class
