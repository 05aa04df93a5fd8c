' Maps one free-text journal entry row for LINQ to SQL, with a property for each column and
' foreign-key associations to its department, text type, responsible user and journal. Each setter
' raises PropertyChanging before a write and PropertyChanged after it, so the change tracker can
' record original values. Each association setter keeps the parent's child collection and the
' matching key column in step. Before the row is saved, OnSaving stamps the insert dates and the
' creator, puts placeholder text in place of whitespace-only content, and marks the owning journal
' as updated.
Imports System.Data.Linq.Mapping
Imports System.Text.RegularExpressions

<Table(Name:="dbo.tbl_JournalFreeText")>
Public Class tbl_JournalFreeText
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanged, System.ComponentModel.INotifyPropertyChanging

    ''' <summary>
    ''' These are the backing fields named in the Storage argument of each Column or Association
    ''' attribute; LINQ to SQL reads and writes them directly when it builds rows, without going
    ''' through the setters.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_JournalID As Integer
    Private _col_ResponsibleUserID As System.Nullable(Of Integer)
    Private _col_UserID As Integer
    Private _col_Date As Date
    Private _col_DepartmentID As Integer
    Private _col_RDate As Date
    Private _col_IsPending As Boolean
    Private _col_Content As String
    Private _col_FreeTextTypeID As Integer
    Private _col_CreatedByID As Integer
    ''' <summary>
    ''' These EntityRef wrappers hold the four parent rows, each paired with a key field above
    ''' (col_DepartmentID, col_FreeTextTypeID, col_ResponsibleUserID, col_JournalID) and filled by
    ''' loading or by the association setters.
    ''' </summary>
    Private _tbl_Department As System.Data.Linq.EntityRef(Of tbl_Department)
    Private _tbl_JournalFreetextType As System.Data.Linq.EntityRef(Of tbl_JournalFreetextType)
    Private _tbl_User As System.Data.Linq.EntityRef(Of tbl_User)
    Private _tbl_Journal As System.Data.Linq.EntityRef(Of tbl_Journal)

    ''' <summary>
    ''' For every change action, Delete included, the parent journal's update date and user are
    ''' written after the Select when tbl_Journal is set. col_Content must not be Nothing on Insert
    ''' or Update, since Regex.Replace throws on null input.
    ''' </summary>
    Public Overrides Sub OnSaving(pChangeAction As System.Data.Linq.ChangeAction)
        ' The base handling runs before this class stamps any of its own fields.
        MyBase.OnSaving(pChangeAction)
        Select Case pChangeAction
            Case System.Data.Linq.ChangeAction.Insert
                ' The visit date is used only when both the journal and its visit are present: a
                ' journal whose visit is dated day D gives col_Date = D even if the entry is saved
                ' days later, while an entry with no journal or no visit gets the current time.
                If tbl_Journal IsNot Nothing AndAlso tbl_Journal.tbl_Visit IsNot Nothing Then
                    'For free text columns visit date (date) is not null, so if data come from tree view we use date of visit instead of now
                    col_Date = tbl_Journal.tbl_Visit.col_Date
                Else
                    col_Date = Now
                End If
                col_RDate = Now 'We set record date to now regardless of who or from where inserts a record for a journal
                ' The creator is stamped only on insert, so updates keep the first creator;
                ' col_UserID is not touched here.
                col_CreatedByID = Torritix.Security.User.UserId
                ' Every match of a fixed formatting prefix, then one or more whitespace characters
                ' (spaces, tabs or line breaks), then }} is rewritten with the text Empty Record
                ' in place of the whitespace. For example the prefix plus three spaces plus }}
                ' becomes the prefix plus Empty Record}}, and content with any other character in
                ' that spot is left as is. Backslashes in the replacement stay literal, because
                ' .NET replacement strings treat only $ specially.
                col_Content = Regex.Replace(col_Content, "\\sectd\\pard\\plain\\ql{\\f1\\fs22\\cf0\\chcbpat2\\ulc1\\cs3(\s+)}}", "\sectd\pard\plain\ql{\f1\fs22\cf0\chcbpat2\ulc1\cs3Empty Record}}")
            Case System.Data.Linq.ChangeAction.Update
                ' Updates apply the same whitespace-to-placeholder rewrite as inserts but leave
                ' the dates and the creator as they are.
                col_Content = Regex.Replace(col_Content, "\\sectd\\pard\\plain\\ql{\\f1\\fs22\\cf0\\chcbpat2\\ulc1\\cs3(\s+)}}", "\sectd\pard\plain\ql{\f1\fs22\cf0\chcbpat2\ulc1\cs3Empty Record}}")
            Case System.Data.Linq.ChangeAction.Delete
                'Do nothing
        End Select
        ' Whenever there is a change on the liston free text table, apply the changes on the Journal table
        If tbl_Journal IsNot Nothing Then
            tbl_Journal.col_UDate = Now
            tbl_Journal.col_UserID = Torritix.Security.User.UserId
        End If
    End Sub

    ''' <summary>
    ''' Returns the identity key, which is 0 on a new row until the insert is submitted and AutoSync
    ''' copies the generated value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

#Region "Ctor"
    Public Sub New()
        ' CType(Nothing, ...) gives the default EntityRef, which holds no entity and reports
        ' HasLoadedOrAssignedValue as False, so the key-column setters accept direct values until
        ' a reference is loaded or assigned.
        Me._tbl_Department = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_Department))
        Me._tbl_JournalFreetextType = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_JournalFreetextType))
        Me._tbl_User = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_User))
        Me._tbl_Journal = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_Journal))
    End Sub
#End Region

#Region "Columns"
    ''' <summary>
    ''' The database generates this identity key, and AutoSync.OnInsert reads it back into _col_ID
    ''' once the insert is submitted.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Every column setter raises events and writes only when the value really differs, so
            ' assigning the current value does not mark the entity as changed.
            If Not (Me._col_ID = value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_JournalID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_JournalID() As Integer
        Get
            Return Me._col_JournalID
        End Get
        Set(ByVal value As Integer)
            If Not (Me._col_JournalID = value) Then
                ' Once the journal reference is loaded or assigned, the key may change only
                ' through tbl_Journal; changing the number directly would leave the reference
                ' pointing at another journal, so the setter throws instead.
                If Me._tbl_Journal.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalID = value
                Me.SendPropertyChanged("col_JournalID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ResponsibleUserID", DbType:="Int", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_ResponsibleUserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ResponsibleUserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable.Equals is used because = on Nullable values gives Nothing when either side
            ' is Nothing, and If would then treat it as False and skip a change from a number to
            ' Nothing.
            If Not Me._col_ResponsibleUserID.Equals(value) Then
                ' The responsible-user key is guarded by the tbl_User reference; col_UserID has no
                ' association and no such guard.
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ResponsibleUserID = value
                Me.SendPropertyChanged("col_ResponsibleUserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Integer)
            If Not (Me._col_UserID = value) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' col_Date gives no UpdateCheck argument, so it takes the default (Always), and its original
    ''' value is part of the optimistic concurrency check on update and delete; col_CreatedByID is
    ''' handled the same way.
    ''' </summary>
    <Column(Storage:="_col_Date", DbType:="DateTime NOT NULL")>
    Public Property col_Date() As Date
        Get
            Return Me._col_Date
        End Get
        Set(ByVal value As Date)
            If Not (Me._col_Date = value) Then
                Me.SendPropertyChanging()
                Me._col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DepartmentID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_DepartmentID() As Integer
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As Integer)
            If Not (Me._col_DepartmentID = value) Then
                If Me._tbl_Department.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            If Not (Me._col_RDate = value) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsPending", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_IsPending() As Boolean
        Get
            Return Me._col_IsPending
        End Get
        Set(ByVal value As Boolean)
            If Not (Me._col_IsPending = value) Then
                Me.SendPropertyChanging()
                Me._col_IsPending = value
                Me.SendPropertyChanged("col_IsPending")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Content", DbType:="NVarChar(MAX)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_Content() As String
        Get
            Return Me._col_Content
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side, so setting Nothing on a
            ' field that is already Nothing raises no events.
            If Not String.Equals(Me._col_Content, value) Then
                Me.SendPropertyChanging()
                Me._col_Content = value
                Me.SendPropertyChanged("col_Content")
            End If
        End Set
    End Property

    <Column(Storage:="_col_FreeTextTypeID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_FreeTextTypeID() As Integer
        Get
            Return Me._col_FreeTextTypeID
        End Get
        Set(ByVal value As Integer)
            If Not (Me._col_FreeTextTypeID = value) Then
                ' This is the same guard as for the other keys: once a text type reference is set,
                ' the text type can change only through tbl_JournalFreetextType.
                If Me._tbl_JournalFreetextType.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_FreeTextTypeID = value
                Me.SendPropertyChanged("col_FreeTextTypeID")
            End If
        End Set
    End Property


    <Column(Storage:="_col_CreatedByID", DbType:="INT NOT NULL")>
    Public Property col_CreatedByID() As Integer
        Get
            Return Me._col_CreatedByID
        End Get
        Set(value As Integer)
            If Not (Me._col_CreatedByID = value) Then
                Me.SendPropertyChanging()
                Me._col_CreatedByID = value
                Me.SendPropertyChanged("col_CreatedByID")
            End If
        End Set
    End Property
#End Region

#Region "Associations"
    <Association([Name]:="tbl_Department_tbl_JournalFreeText", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Department() As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set(ByVal value As tbl_Department)
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            ' The body also runs when the value is unchanged but the reference was never loaded or
            ' assigned, so assigning Nothing on a fresh row still marks the reference as assigned
            ' and blocks direct edits of col_DepartmentID.
            If Not (Object.Equals(previousValue, value)) OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                ' The row leaves the old department's child collection before joining the new one,
                ' so it never sits in both.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Department.Entity = Nothing
                    previousValue.tbl_JournalFreeTexts.Remove(Me)
                End If
                Me._tbl_Department.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalFreeTexts.Add(Me)
                    ' The key is written to the backing field and not through col_DepartmentID,
                    ' because that setter would throw now that the reference is assigned.
                    Me._col_DepartmentID = value.col_ID
                Else
                    ' Clearing the department sets the key to 0 rather than a null, since the
                    ' column is Int NOT NULL.
                    Me._col_DepartmentID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Department")
            End If
        End Set
    End Property

    <Association([Name]:="tbl_JournalFreetextType_tbl_JournalFreeText", Storage:="_tbl_JournalFreetextType", ThisKey:="col_FreeTextTypeID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_JournalFreetextType() As tbl_JournalFreetextType
        Get
            Return Me._tbl_JournalFreetextType.Entity
        End Get
        Set(ByVal value As tbl_JournalFreetextType)
            Dim previousValue As tbl_JournalFreetextType = Me._tbl_JournalFreetextType.Entity
            If Not (Object.Equals(previousValue, value)) OrElse (Me._tbl_JournalFreetextType.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_JournalFreetextType.Entity = Nothing
                    previousValue.tbl_JournalFreeTexts.Remove(Me)
                End If
                Me._tbl_JournalFreetextType.Entity = value
                If (Not (value) Is Nothing) Then
                    ' The same two-sided sync applies here: the text type's child collection gains
                    ' this row and col_FreeTextTypeID takes its col_ID.
                    value.tbl_JournalFreeTexts.Add(Me)
                    Me._col_FreeTextTypeID = value.col_ID
                Else
                    Me._col_FreeTextTypeID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_JournalFreetextType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This association is keyed on col_ResponsibleUserID, so setting tbl_User changes the
    ''' responsible user and not col_UserID.
    ''' </summary>
    <Association([Name]:="tbl_User_tbl_JournalFreeText", Storage:="_tbl_User", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(ByVal value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If Not (Object.Equals(previousValue, value)) OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_JournalFreeTexts.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalFreeTexts.Add(Me)
                    Me._col_ResponsibleUserID = value.col_ID
                Else
                    ' Unlike the other keys, this one becomes Nothing when the user is cleared,
                    ' which fits the nullable Int column.
                    Me._col_ResponsibleUserID = CType(Nothing, System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    ''' <summary>
    ''' OnSaving relies on this reference: without it, neither the visit date nor the journal's
    ''' update stamp is applied.
    ''' </summary>
    <Association([Name]:="tbl_Journal_tbl_JournalFreeText", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Journal() As tbl_Journal
        Get
            Return Me._tbl_Journal.Entity
        End Get
        Set(ByVal value As tbl_Journal)
            Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
            If Not (Object.Equals(previousValue, value)) OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Journal.Entity = Nothing
                    previousValue.tbl_JournalFreeTexts.Remove(Me)
                End If
                Me._tbl_Journal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_JournalFreeTexts.Add(Me)
                    ' If the journal is new and not yet inserted, its col_ID is still 0 here; LINQ
                    ' to SQL sets the key from the reference when the changes are submitted.
                    Me._col_JournalID = value.col_ID
                Else
                    Me._col_JournalID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Journal")
            End If
        End Set
    End Property
#End Region

#Region "IcollectionChanged"
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' This must be raised before a field is written, because the change tracker uses
    ''' PropertyChanging to capture the entity's original state.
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
#End Region


    ''' <summary>
    ''' A single args object is shared by all instances and all properties, so raising
    ''' PropertyChanging allocates nothing and reports only that the entity is changing, not which
    ''' property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

End Class
