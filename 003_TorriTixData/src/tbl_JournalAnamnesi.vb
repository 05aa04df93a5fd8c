' Maps rows of dbo.tbl_JournalAnamnesis for LINQ to SQL, with each column behind a property that
' raises PropertyChanging before and PropertyChanged after a real change. OnSaving runs when the
' row is saved: an insert fills dates, creator and responsible user from the parent journal's
' visit, and both inserts and updates turn a whitespace-only RTF comment into an "Empty Record"
' text. Every save also stamps the parent journal's update date and user. Three foreign-key
' associations (two to tbl_User, one to tbl_Journal) keep the key column and the parent's child
' collection in step from either side.
Imports System.Data.Linq.Mapping
Imports System.Text.RegularExpressions
Imports Torritix.Security
''' <summary>
''' سوابق پزشکی و دیگر برگه ها
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_JournalAnamnesis")>
Public Class tbl_JournalAnamnesi
    Inherits EntityBase
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging raise, so
    ''' listeners are told that something will change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_JournalID As Integer

    Private _col_ResponsibleUserID As Global.System.Nullable(Of Integer)

    Private _col_UserID As Integer

    Private _col_Comment As String

    Private _col_Date As Date

    Private _col_DepartmentID As Integer

    Private _col_RDate As Date

    Private _col_IsPending As Global.System.Nullable(Of Boolean)

    Private _col_CommentRTF As String

    Private _col_Pending As Global.System.Nullable(Of Boolean)

    Private _col_GUID As Global.System.Nullable(Of Guid)

    Private _col_CreatedByID As Integer

    ''' <summary>
    ''' Each EntityRef holds the related row and whether it has been loaded or assigned; the
    ''' foreign-key column setters check that flag before they allow a direct key change.
    ''' </summary>
    Private _tbl_User As Global.System.Data.Linq.EntityRef(Of tbl_User)

    Private _tbl_User1 As Global.System.Data.Linq.EntityRef(Of tbl_User)

    Private _tbl_Journal As Global.System.Data.Linq.EntityRef(Of tbl_Journal)

    ''' <summary>
    ''' Save hook: it calls the base first, then adjusts fields per change action, and finally
    ''' touches the parent journal for every action.
    ''' </summary>
    Public Overrides Sub OnSaving(pChangeAction As System.Data.Linq.ChangeAction)
        MyBase.OnSaving(pChangeAction)
        Select Case pChangeAction
            Case System.Data.Linq.ChangeAction.Insert
                ' On insert with a journal and visit, the row takes the visit's date and user
                ' rather than the clock, so anamnesis entries line up with their visit.
                If Me.tbl_Journal IsNot Nothing AndAlso Me.tbl_Journal.tbl_Visit IsNot Nothing Then
                    Me.col_Date = Me.tbl_Journal.tbl_Visit.col_Date
                    ' Going through the tbl_User1 association setter also sets
                    ' col_ResponsibleUserID and adds this row to that user's tbl_JournalAnamnesis1
                    ' collection; if the visit has no user, the responsible user becomes null.
                    Me.tbl_User1 = Me.tbl_Journal.tbl_Visit.tbl_User
                Else
                    ' Without a journal or without a visit, the entry date falls back to the
                    ' current time.
                    Me.col_Date = Now
                End If
                Me.col_RDate = Now
                ' The creator is set only on insert; an update leaves col_CreatedByID as it was.
                Me.col_CreatedByID = User.UserId

                ' Matches the fixed RTF run ending in "\cs3" followed by only whitespace and "}}",
                ' and replaces the whitespace with the text "Empty Record"; for example "...\cs3
                ' }}" becomes "...\cs3Empty Record}}". Any text other than whitespace there leaves
                ' the comment unchanged, and a Nothing comment makes Regex.Replace throw
                ' ArgumentNullException, which fails the save.
                Me.col_Comment = Regex.Replace(Me.col_Comment, "\\sectd\\pard\\plain\\ql{\\f1\\fs22\\cf0\\chcbpat2\\ulc1\\cs3(\s+)}}", "\sectd\pard\plain\ql{\f1\fs22\cf0\chcbpat2\ulc1\cs3Empty Record}}")
            Case System.Data.Linq.ChangeAction.Update
                ' The same rewrite runs on update, so a comment edited down to blank is also
                ' stored as "Empty Record".
                Me.col_Comment = Regex.Replace(Me.col_Comment, "\\sectd\\pard\\plain\\ql{\\f1\\fs22\\cf0\\chcbpat2\\ulc1\\cs3(\s+)}}", "\sectd\pard\plain\ql{\f1\fs22\cf0\chcbpat2\ulc1\cs3Empty Record}}")
            ' A delete changes nothing on this row; it only reaches the journal stamp below.
            Case System.Data.Linq.ChangeAction.Delete
        End Select
        ' Runs for insert, update and delete alike. Any change to an anamnesis row moves the
        ' journal's update stamp and user; nothing is stamped when no journal is attached.
        If Me.tbl_Journal IsNot Nothing Then
            Me.tbl_Journal.col_UDate = Now
            Me.tbl_Journal.col_UserID = User.UserId
        End If
    End Sub
    ''' <summary>
    ''' Returns the identity key; for a new row it stays 0 until the insert completes and AutoSync
    ''' copies the generated value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    ''' <summary>
    ''' The default EntityRef values start with nothing loaded or assigned, so the key columns can
    ''' be set directly until an association property is first assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_User = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_User))
        Me._tbl_User1 = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_User))
        Me._tbl_Journal = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_Journal))
    End Sub

    ''' <summary>
    ''' The database generates the value, and AutoSync.OnInsert reads it back after the insert, so
    ''' setting it on a new row has no effect on the stored key.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            If ((Me._col_ID = value) _
                        = False) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalID", DbType:="Int NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property col_JournalID() As Integer
        Get
            Return Me._col_JournalID
        End Get
        Set
            If ((Me._col_JournalID = value) _
                        = False) Then
                ' Once the journal reference is loaded or assigned, changing the raw key would
                ' contradict it, so the change must go through tbl_Journal instead; setting the
                ' same value passes because the equality check comes first.
                If Me._tbl_Journal.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_JournalID = value
                Me.SendPropertyChanged("col_JournalID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ResponsibleUserID", DbType:="Int", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property col_ResponsibleUserID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_ResponsibleUserID
        End Get
        Set
            ' Nullable Equals treats two nulls as equal, so assigning Nothing over Nothing raises
            ' no events.
            If (Me._col_ResponsibleUserID.Equals(value) = False) Then
                ' The responsible user key is guarded by tbl_User1, not tbl_User; each key column
                ' pairs with its own association.
                If Me._tbl_User1.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_ResponsibleUserID = value
                Me.SendPropertyChanged("col_ResponsibleUserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set
            If ((Me._col_UserID = value) _
                        = False) Then
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side, so a Nothing to Nothing
            ' assignment is a no-op.
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike most columns here, col_Date keeps the default UpdateCheck, so LINQ to SQL puts its
    ''' original value in the WHERE clause of updates and deletes and reports a conflict if it
    ''' changed in the database.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Date", DbType:="DateTime NOT NULL")> _
    Public Property col_Date() As Date
        Get
            Return Me._col_Date
        End Get
        Set
            If ((Me._col_Date = value) _
                        = False) Then
                Me.SendPropertyChanging
                Me._col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentID", DbType:="Int NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property col_DepartmentID() As Integer
        Get
            Return Me._col_DepartmentID
        End Get
        Set
            If ((Me._col_DepartmentID = value) _
                        = False) Then
                Me.SendPropertyChanging
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set
            If ((Me._col_RDate = value) _
                        = False) Then
                Me.SendPropertyChanging
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsPending", DbType:="Bit", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property col_IsPending() As Global.System.Nullable(Of Boolean)
        Get
            Return Me._col_IsPending
        End Get
        Set
            If (Me._col_IsPending.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_IsPending = value
                Me.SendPropertyChanged("col_IsPending")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CommentRTF", DbType:="NVarChar(MAX)", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property col_CommentRTF() As String
        Get
            Return Me._col_CommentRTF
        End Get
        Set
            If (String.Equals(Me._col_CommentRTF, value) = False) Then
                Me.SendPropertyChanging
                Me._col_CommentRTF = value
                Me.SendPropertyChanged("col_CommentRTF")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Pending", DbType:="Bit", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property col_Pending() As Global.System.Nullable(Of Boolean)
        Get
            Return Me._col_Pending
        End Get
        Set
            If (Me._col_Pending.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_Pending = value
                Me.SendPropertyChanged("col_Pending")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_GUID", DbType:="UniqueIdentifier", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property col_GUID() As Global.System.Nullable(Of Guid)
        Get
            Return Me._col_GUID
        End Get
        Set
            If (Me._col_GUID.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_GUID = value
                Me.SendPropertyChanged("col_GUID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Also keeps the default UpdateCheck, so the creator set on insert takes part in conflict
    ''' checks on later saves.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CreatedByID", DbType:="Int NOT NULL")> _
    Public Property col_CreatedByID() As Integer
        Get
            Return Me._col_CreatedByID
        End Get
        Set
            If ((Me._col_CreatedByID = value) _
                        = False) Then
                Me.SendPropertyChanging
                Me._col_CreatedByID = value
                Me.SendPropertyChanged("col_CreatedByID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The author link: ThisKey col_UserID points at the user's col_ID, and the user side lists
    ''' this row in tbl_JournalAnamnesis.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_JournalAnamnesi", Storage:="_tbl_User", ThisKey:="col_UserID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            ' It also runs when the values are equal but nothing was loaded yet, which marks the
            ' reference as assigned even for Nothing.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging
                If ((previousValue Is Nothing) _
                            = False) Then
                    ' The reference is cleared before the row is removed from the old user's
                    ' collection, then reattached to the new user; for example, moving from user 5
                    ' to user 9 removes it from 5's list, adds it to 9's and sets col_UserID to 9.
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_JournalAnamnesis.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If ((value Is Nothing) _
                            = False) Then
                    value.tbl_JournalAnamnesis.Add(Me)
                    ' The backing field is written directly because the col_UserID setter would
                    ' now throw, the reference being assigned.
                    Me._col_UserID = value.col_ID
                Else
                    ' Clearing the user sets the non-nullable key to 0, not null.
                    Me._col_UserID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The responsible-user link to the same user table, kept apart from tbl_User by its own key
    ''' column col_ResponsibleUserID and the user's tbl_JournalAnamnesis1 collection.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_JournalAnamnesi1", Storage:="_tbl_User1", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_User1() As tbl_User
        Get
            Return Me._tbl_User1.Entity
        End Get
        Set
            Dim previousValue As tbl_User = Me._tbl_User1.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_User1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging
                If ((previousValue Is Nothing) _
                            = False) Then
                    Me._tbl_User1.Entity = Nothing
                    previousValue.tbl_JournalAnamnesis1.Remove(Me)
                End If
                Me._tbl_User1.Entity = value
                If ((value Is Nothing) _
                            = False) Then
                    value.tbl_JournalAnamnesis1.Add(Me)
                    Me._col_ResponsibleUserID = value.col_ID
                Else
                    ' Here clearing gives a null key, since this column is nullable.
                    Me._col_ResponsibleUserID = CType(Nothing, Global.System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_User1")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The parent journal link; OnSaving reads it for the visit data and stamps the journal through
    ''' it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Journal_tbl_JournalAnamnesi", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Journal() As tbl_Journal
        Get
            Return Me._tbl_Journal.Entity
        End Get
        Set
            Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging
                If ((previousValue Is Nothing) _
                            = False) Then
                    Me._tbl_Journal.Entity = Nothing
                    previousValue.tbl_JournalAnamnesis.Remove(Me)
                End If
                Me._tbl_Journal.Entity = value
                If ((value Is Nothing) _
                            = False) Then
                    value.tbl_JournalAnamnesis.Add(Me)
                    Me._col_JournalID = value.col_ID
                Else
                    ' Clearing the journal sets col_JournalID to 0, which the NOT NULL column
                    ' accepts but which then names no journal row.
                    Me._col_JournalID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Journal")
            End If
        End Set
    End Property

    ''' <summary>
    ''' LINQ to SQL subscribes to PropertyChanging to record original values before the first
    ''' change, so each setter must raise it before writing its field.
    ''' </summary>
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised before the field write, with the shared args, and only when there are handlers.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Raised after the field write with the changed property's name; association setters pass the
    ''' association name, not the key column name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
