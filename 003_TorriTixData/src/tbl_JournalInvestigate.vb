' Maps rows of dbo.tbl_JournalInvestigate to objects through LINQ to SQL attributes. Each column
' property raises PropertyChanging before a write and PropertyChanged after it, and only when the
' value actually differs. Three foreign-key associations keep their key columns in step with the
' referenced entities and with the matching collections on the other side. Two go to tbl_User, one
' through col_ResponsibleUserID and one through col_UserID, and the third goes to tbl_Journal.
' Once an association has been loaded or assigned, its key column can only change through that
' association. OnSaving fills audit and date fields on insert and stamps the parent journal on
' every save.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports DevExpress.XtraEditors

<Table(Name:="dbo.tbl_JournalInvestigate")>
Public Class tbl_JournalInvestigate
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging raise.
    ''' Listeners therefore learn that something is about to change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' These are the backing fields named in the Column Storage arguments. LINQ to SQL reads and
    ''' writes them directly, so materialising a row does not run the setters below.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_JournalID As Integer
    Private _col_ResponsibleUserID As Integer
    Private _col_UserID As Integer
    Private _col_Comment As String
    Private _col_Date As Date
    Private _col_DepartmentID As Integer
    Private _col_InvestigateType As String
    Private _col_RDate As Date
    Private _col_Value As String
    Private _col_PriceCode As String
    Private _col_IsPending As System.Nullable(Of Boolean)
    Private _col_CommentRTF As String
    Private _col_Pending As System.Nullable(Of Boolean)
    Private _col_GUID As System.Nullable(Of System.Guid)
    Private _col_CreatedByID As Integer
    ''' <summary>
    ''' _tbl_User is tied to col_ResponsibleUserID and _tbl_User1 to col_UserID. Both point at the
    ''' same table through different keys.
    ''' </summary>
    Private _tbl_User As EntityRef(Of tbl_User)
    Private _tbl_User1 As EntityRef(Of tbl_User)
    Private _tbl_Journal As EntityRef(Of tbl_Journal)

    ''' <summary>
    ''' Returns the identity key. It stays 0 on a new entity until an insert has run and AutoSync
    ''' copied the generated value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' On insert, col_Date is always overwritten here, so a date set by the caller before saving
    ''' does not survive. Update and delete skip the Select and only reach the journal stamping
    ''' below.
    ''' </summary>
    Public Overrides Sub OnSaving(ByVal pChangeAction As System.Data.Linq.ChangeAction)
        MyBase.OnSaving(pChangeAction)
        Select Case pChangeAction
            Case System.Data.Linq.ChangeAction.Insert
                ' Records when the row was created and by whom, using the current local clock and
                ' Security.User.UserId.
                col_RDate = Now
                col_CreatedByID = Security.User.UserId

                ' When the journal and its visit are both attached, the entry takes the visit's
                ' date and the visit's user as responsible user. For example, a visit dated the
                ' 3rd gives col_Date the 3rd even if the entry is saved on the 10th. Without a
                ' visit, col_Date becomes the current time.
                If (Me.tbl_Journal IsNot Nothing AndAlso Me.tbl_Journal.tbl_Visit IsNot Nothing) Then
                    col_Date = Me.tbl_Journal.tbl_Visit.col_Date
                    ' This goes through the tbl_User property, so it also rewrites
                    ' col_ResponsibleUserID and adds this entry to that user's collection. If the
                    ' visit has no user, the key is reset to 0.
                    Me.tbl_User = Me.tbl_Journal.tbl_Visit.tbl_User
                Else
                    col_Date = Now
                End If
        End Select
        ' This runs for every change action, not only Insert, so any insert, update or delete of
        ' an entry stamps the parent journal's update time and user. Nothing is stamped when no
        ' parent journal is attached.
        If (Me.tbl_Journal IsNot Nothing) Then
            Me.tbl_Journal.col_UDate = Now
            Me.tbl_Journal.col_UserID = Security.User.UserId
        End If
    End Sub

    ''' <summary>
    ''' EntityRef is a structure, so these assignments leave each reference empty with
    ''' HasLoadedOrAssignedValue False. That is what lets the key setters accept values until an
    ''' association is assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_User = CType(Nothing, EntityRef(Of tbl_User))
        Me._tbl_User1 = CType(Nothing, EntityRef(Of tbl_User))
        Me._tbl_Journal = CType(Nothing, EntityRef(Of tbl_Journal))
    End Sub

    ''' <summary>
    ''' The database generates this identity. AutoSync.OnInsert copies it back after the insert, and
    ''' UpdateCheck.Never keeps it out of concurrency checks.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Every column setter follows this order: compare, raise Changing, write, raise
            ' Changed. Listeners on Changing still see the old value.
            If ((Me._col_ID = value) = False) Then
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
            If ((Me._col_JournalID = value) = False) Then
                ' Once the journal reference is loaded or assigned, the key must change through
                ' tbl_Journal. For example, after attaching a journal whose col_ID is 5, setting 7
                ' throws, while setting 5 does nothing because the equality test comes first.
                If Me._tbl_Journal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalID = value
                Me.SendPropertyChanged("col_JournalID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ResponsibleUserID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_ResponsibleUserID() As Integer
        Get
            Return Me._col_ResponsibleUserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ResponsibleUserID = value) = False) Then
                ' The responsible-user key is locked the same way once tbl_User has been loaded or
                ' assigned.
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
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
            If ((Me._col_UserID = value) = False) Then
                ' col_UserID is guarded by tbl_User1, not tbl_User.
                If Me._tbl_User1.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal and case-sensitive. A change of letter case counts as a
            ' change, and Nothing and "" are treated as different.
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' No UpdateCheck is given, so this column uses the LINQ to SQL default and takes part in
    ''' optimistic concurrency checks on update, unlike most columns here.
    ''' </summary>
    <Column(Storage:="_col_Date", DbType:="DateTime NOT NULL")>
    Public Property col_Date() As Date
        Get
            Return Me._col_Date
        End Get
        Set(ByVal value As Date)
            If ((Me._col_Date = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The department key has no association on this class, so it is set only through this
    ''' property.
    ''' </summary>
    <Column(Storage:="_col_DepartmentID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_DepartmentID() As Integer
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_DepartmentID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_InvestigateType", DbType:="NVarChar(100)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_InvestigateType() As String
        Get
            Return Me._col_InvestigateType
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_InvestigateType, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_InvestigateType = value
                Me.SendPropertyChanged("col_InvestigateType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' OnSaving sets this at insert. Nothing in this class touches it on update.
    ''' </summary>
    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_RDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Value", DbType:="NVarChar(100)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_Value() As String
        Get
            Return Me._col_Value
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Value, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Value = value
                Me.SendPropertyChanged("col_Value")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter does not check the NVarChar(15) limit. Length is only constrained by the database
    ''' column.
    ''' </summary>
    <Column(Storage:="_col_PriceCode", DbType:="NVarChar(15)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_PriceCode() As String
        Get
            Return Me._col_PriceCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PriceCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceCode = value
                Me.SendPropertyChanged("col_PriceCode")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsPending", DbType:="Bit", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_IsPending() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsPending
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            ' Nullable Equals treats two Nothing values as equal and Nothing as different from
            ' False. Clearing a False flag to Nothing therefore raises both events.
            If (Me._col_IsPending.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsPending = value
                Me.SendPropertyChanged("col_IsPending")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CommentRTF", DbType:="NVarChar(MAX)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_CommentRTF() As String
        Get
            Return Me._col_CommentRTF
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_CommentRTF, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CommentRTF = value
                Me.SendPropertyChanged("col_CommentRTF")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Pending", DbType:="Bit", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_Pending() As System.Nullable(Of Boolean)
        Get
            Return Me._col_Pending
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If (Me._col_Pending.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Pending = value
                Me.SendPropertyChanged("col_Pending")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing in this class assigns the GUID. It stays Nothing unless a caller sets it.
    ''' </summary>
    <Column(Storage:="_col_GUID", DbType:="UniqueIdentifier", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_GUID() As System.Nullable(Of System.Guid)
        Get
            Return Me._col_GUID
        End Get
        Set(ByVal value As System.Nullable(Of System.Guid))
            If (Me._col_GUID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_GUID = value
                Me.SendPropertyChanged("col_GUID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' OnSaving fills this on insert. Like col_Date, it has no UpdateCheck setting, so it is part
    ''' of the concurrency check.
    ''' </summary>
    <Column(Storage:="_col_CreatedByID", DbType:="INT NOT NULL")>
    Public Property col_CreatedByID() As Integer
        Get
            Return Me._col_CreatedByID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_CreatedByID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CreatedByID = value
                Me.SendPropertyChanged("col_CreatedByID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Responsible user, matched on col_ResponsibleUserID against the user's col_ID.
    ''' </summary>
    <Association(Name:="tbl_User_tbl_JournalInvestigate", Storage:="_tbl_User", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(ByVal value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            ' The setter also runs when the value is unchanged but the reference was never loaded
            ' or assigned. Assigning Nothing first time therefore still marks the reference as
            ' assigned and zeroes the key.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The entry is detached from the previous user's collection before the new user is
                ' attached, so the entry is never listed under both users.
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_JournalInvestigates.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_JournalInvestigates.Add(Me)
                    ' This writes the backing field rather than the property, because the
                    ' reference now counts as assigned and the col_ResponsibleUserID setter would
                    ' throw. For example, a user whose col_ID is 12 sets the key to 12, and
                    ' Nothing sets it to 0.
                    Me._col_ResponsibleUserID = value.col_ID
                Else
                    Me._col_ResponsibleUserID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The second user link. It uses the user's tbl_JournalInvestigates1 collection, separate from
    ''' the one tbl_User maintains.
    ''' </summary>
    <Association(Name:="tbl_User_tbl_JournalInvestigate1", Storage:="_tbl_User1", ThisKey:="col_UserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User1() As tbl_User
        Get
            Return Me._tbl_User1.Entity
        End Get
        Set(ByVal value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User1.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_User1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_User1.Entity = Nothing
                    previousValue.tbl_JournalInvestigates1.Remove(Me)
                End If
                Me._tbl_User1.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_JournalInvestigates1.Add(Me)
                    ' The key is copied into the field directly for the same reason as the
                    ' responsible-user link.
                    Me._col_UserID = value.col_ID
                Else
                    Me._col_UserID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_User1")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Parent journal. The key copied in is the journal's col_ID at the moment of assignment, so a
    ''' journal not yet inserted yields 0 at this point.
    ''' </summary>
    <Association(Name:="tbl_Journal_tbl_JournalInvestigate", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Journal() As tbl_Journal
        Get
            Return Me._tbl_Journal.Entity
        End Get
        Set(ByVal value As tbl_Journal)
            Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Journal.Entity = Nothing
                    ' Removes the entry from the old journal's tbl_JournalInvestigates before it
                    ' is added to the new one.
                    previousValue.tbl_JournalInvestigates.Remove(Me)
                End If
                Me._tbl_Journal.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_JournalInvestigates.Add(Me)
                    Me._col_JournalID = value.col_ID
                Else
                    Me._col_JournalID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Journal")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' PropertyChangingEvent is the hidden field Visual Basic generates for the event. The check
    ''' skips raising when nobody is subscribed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike Changing, each call builds fresh arguments carrying the property name, so listeners
    ''' can tell which property changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
