' Maps one row of dbo.tbl_Macro for LINQ to SQL: a named XML macro definition for a main table,
' with owner, timestamps and sharing lists. Whenever the DataContext inserts or updates the row,
' OnSaving stamps the current Security.User and the dates, so callers need not set them. The
' access properties read the two comma-separated sharing columns against the current user and
' department, with "-1" in both meaning shared with everyone. Mapped setters skip unchanged values
' and otherwise raise PropertyChanging and PropertyChanged around the store for change tracking.
Imports System.Security.Principal
Imports System.Linq
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel
Imports System.Xml.Linq

<Table(Name:="dbo.tbl_Macro")> _
Public Class tbl_Macro
    Inherits EntityBase
    Implements INotifyPropertyChanging
    Implements INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_MainTableName As String
    Private _col_Definition As XElement
    Private _col_Name As String
    Private _col_Category As String
    Private _col_SharedWithUsers As String
    Private _col_SharedWithDepartments As String
    Private _col_ForSpecies As String
    Private _col_UserID As Integer
    Private _col_RDate As Date
    Private _col_UDate As Date
    Private _col_Description As String

    ''' <summary>
    ''' One shared args instance with an empty property name serves every PropertyChanging raise.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Exposes the database identity, which stays 0 on a new row until the insert syncs it back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
    ''' <summary>
    ''' Returns col_Name, which is Nothing on a macro built in code before a name is assigned.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return col_Name
    End Function
    ''' <summary>
    ''' The base hook runs first, then the audit fields are stamped. Delete and any other action
    ''' fall through the Select and leave those fields untouched.
    ''' </summary>
    Public Overrides Sub OnSaving(ByVal pChangeAction As ChangeAction)
        MyBase.OnSaving(pChangeAction)

        Select Case pChangeAction
            Case System.Data.Linq.ChangeAction.Insert
                col_UserID = Security.User.UserId
                ' Date.Now is read twice, so col_RDate and col_UDate of a new row can differ by
                ' the time between the calls.
                col_RDate = Date.Now
                col_UDate = Date.Now

            Case System.Data.Linq.ChangeAction.Update
                ' On update col_UserID is overwritten with whoever saves, while col_RDate keeps
                ' its insert value.
                col_UserID = Security.User.UserId
                col_UDate = Date.Now

        End Select

    End Sub


    ''' <summary>
    ''' Private means both sharing lists are empty and the current user is the owner. A macro owned
    ''' by someone else with empty lists is neither private nor public here.
    ''' </summary>
    Public ReadOnly Property IsPrivate As Boolean
        Get
            Return String.IsNullOrEmpty(col_SharedWithDepartments) AndAlso _
                                  String.IsNullOrEmpty(col_SharedWithUsers) AndAlso _
                                  col_UserID = Security.User.UserId

        End Get
    End Property

    ''' <summary>
    ''' Both lists must hold exactly the text "-1". A "-1" in only one list, or one with surrounding
    ''' spaces, is not public.
    ''' </summary>
    Public ReadOnly Property IsPublic As Boolean
        Get
            If "-1".Equals(Me.col_SharedWithDepartments) AndAlso _
               "-1".Equals(Me.col_SharedWithUsers) Then Return True
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Compares only col_UserID, which on a new, unsaved row is 0 unless set in code before
    ''' OnSaving stamps it.
    ''' </summary>
    Public ReadOnly Property OwnedByUser As Boolean
        Get
            If Me.col_UserID = Security.User.UserId Then Return True
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Checks run in order: public, then the owner's unshared macro, then the user list, then the
    ''' department list. Ownership is tested only inside IsPrivate, so once a macro is shared, its
    ''' owner gets access through this property only if their ID or department is listed.
    ''' </summary>
    Public ReadOnly Property IsAccessibleToUser As Boolean
        Get
            If Me.IsPublic Then Return True

            If Me.IsPrivate Then Return True

            If Not String.IsNullOrEmpty(col_SharedWithUsers) Then
                ' IDs are compared as text, so list entries must be plain integers written the way
                ' ToString writes them.
                If ListContainsId(col_SharedWithUsers, Security.User.UserId.ToString) Then Return True
            End If
            If Not String.IsNullOrEmpty(col_SharedWithDepartments) Then
                If ListContainsId(col_SharedWithDepartments, Security.User.DepartmentId.ToString) Then Return True
            End If

            Return False
        End Get
    End Property

    ''' <summary>
    ''' Splits on commas, trims each entry and compares ordinally, so "3, 7,12" contains "7" but not
    ''' "1". An empty entry such as the one between ",," never matches a non-empty ID.
    ''' </summary>
    Private Shared Function ListContainsId(ByVal list As String, ByVal id As String) As Boolean
        For Each entry As String In list.Split(","c)
            If String.Equals(entry.Trim(), id) Then Return True
        Next
        Return False
    End Function

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Identity column: the database assigns the value, and AutoSync.OnInsert copies it back into
    ''' this property after the insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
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

    <Column(Storage:="_col_MainTableName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property col_MainTableName() As String
        Get
            Return Me._col_MainTableName
        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal and case-sensitive, so a change of letter case counts as a
            ' change and is tracked.
            If (String.Equals(Me._col_MainTableName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MainTableName = value
                Me.SendPropertyChanged("col_MainTableName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves the XML out of the optimistic-concurrency comparison on update.
    ''' Object.Equals compares XElement instances by reference, so editing the same element in place
    ''' raises no change events here.
    ''' </summary>
    <Column(Storage:="_col_Definition", DbType:="Xml NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_Definition() As XElement
        Get
            Return Me._col_Definition
        End Get
        Set(ByVal value As XElement)
            If (Object.Equals(Me._col_Definition, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Definition = value
                Me.SendPropertyChanged("col_Definition")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Name", DbType:="NVarChar(250) NOT NULL", CanBeNull:=False)> _
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Name, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Category", DbType:="NVarChar(50)")> _
    Public Property col_Category() As String
        Get
            Return Me._col_Category
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Category, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Category = value
                Me.SendPropertyChanged("col_Category")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Comma-separated user IDs read by ListContainsId, or "-1" together with a "-1" department
    ''' list to make the macro public.
    ''' </summary>
    <Column(Storage:="_col_SharedWithUsers", DbType:="NVarChar(500)")> _
    Public Property col_SharedWithUsers() As String
        Get
            Return Me._col_SharedWithUsers
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SharedWithUsers, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SharedWithUsers = value
                Me.SendPropertyChanged("col_SharedWithUsers")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Comma-separated department IDs, matched against Security.User.DepartmentId.
    ''' </summary>
    <Column(Storage:="_col_SharedWithDepartments", DbType:="NVarChar(500)")> _
    Public Property col_SharedWithDepartments() As String
        Get
            Return Me._col_SharedWithDepartments
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SharedWithDepartments, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SharedWithDepartments = value
                Me.SendPropertyChanged("col_SharedWithDepartments")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ForSpecies", DbType:="NVarChar(500)")> _
    Public Property col_ForSpecies() As String
        Get
            Return Me._col_ForSpecies
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ForSpecies, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ForSpecies = value
                Me.SendPropertyChanged("col_ForSpecies")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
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

    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            ' The comparison is exact to the tick, so each fresh Date.Now stamp from OnSaving
            ' normally counts as a change.
            If ((Me._col_RDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UDate", DbType:="DateTime NOT NULL")> _
    Public Property col_UDate() As Date
        Get
            Return Me._col_UDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_UDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UDate = value
                Me.SendPropertyChanged("col_UDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Description", DbType:="NVarChar(250)")> _
    Public Property col_Description() As String
        Get
            Return Me._col_Description
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Description = value
                Me.SendPropertyChanged("col_Description")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class
