' Maps three translation tables (animal color, inactivation text and animal sex) to LINQ to SQL
' entity classes, each row holding one localized text for a parent lookup row in one language. In
' every class, col_refID points at the parent's col_ID and col_LanguageCode points at
' tbl_Country.col_Culturename, and each key is paired with an EntityRef association. Every setter
' compares first and only on a real change raises PropertyChanging before storing and
' PropertyChanged after, which is how the DataContext change tracker learns that the row is
' modified. The association setters keep both ends in step by leaving the old parent's translation
' collection, joining the new one and copying its key into the backing field. The scalar key
' setters throw once their association has been loaded or assigned, so a key and its reference
' cannot point at different rows.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel

#Region "Animals"

#Region "Color"
''' <summary>
''' Color translation entity; unlike the other two classes here its columns set no UpdateCheck, so
''' LINQ to SQL's default optimistic concurrency check compares their original values when an update
''' is submitted.
''' </summary>
<Table(Name:="dbo.tbl_AnimalColorTranslation")> _
Public Class tbl_AnimalColorTranslation
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    ''' <summary>
    ''' One shared argument object with an empty property name is reused for every PropertyChanging
    ''' event, so no allocation happens per change, but listeners cannot tell which property is
    ''' about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _col_ID As Integer
    Private _col_LanguageCode As String
    Private _col_refID As Integer
    Private _col_UserID As System.Nullable(Of Integer)
    Private _col_Color As String
    ''' <summary>
    ''' Holds the parent color row once loaded or assigned; its HasLoadedOrAssignedValue flag
    ''' decides whether col_refID may still be set directly.
    ''' </summary>
    Private _tbl_AnimalColor As EntityRef(Of tbl_AnimalColor)
    Private _tbl_Country As EntityRef(Of tbl_Country)

    ''' <summary>
    ''' Both references start empty, so col_refID and col_LanguageCode can be set freely on a new
    ''' object until a parent or country is attached.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_AnimalColor = New EntityRef(Of tbl_AnimalColor)()
        Me._tbl_Country = New EntityRef(Of tbl_Country)()
    End Sub

    ''' <summary>
    ''' Database-generated identity key; AutoSync.OnInsert writes the generated value back into
    ''' _col_ID after SubmitChanges inserts the row, so a new object reads 0 until then.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Returning early on an equal value keeps a no-op assignment from marking the entity
            ' modified or firing events.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Five-character culture name that joins to tbl_Country.col_Culturename through the
    ''' tbl_Country association below.
    ''' </summary>
    <Column(Storage:="_col_LanguageCode", DbType:="NVarChar(5) NOT NULL", CanBeNull:=False)> _
    Public Property col_LanguageCode() As String
        Get
            Return Me._col_LanguageCode
        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal and case-sensitive and treats two Nothing values as equal,
            ' so "de-DE" to "de-de" counts as a change but Nothing to Nothing does not.
            If (String.Equals(Me._col_LanguageCode, value) = False) Then
                ' Once the country reference is loaded or assigned, the language must be changed
                ' through tbl_Country; a direct change here would leave the key naming a different
                ' row than the reference.
                If Me._tbl_Country.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_LanguageCode = value
                Me.SendPropertyChanged("col_LanguageCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Foreign key to tbl_AnimalColor.col_ID, guarded the same way as col_LanguageCode.
    ''' </summary>
    <Column(Storage:="_col_refID", DbType:="Int NOT NULL")> _
    Public Property col_refID() As Integer
        Get
            Return Me._col_refID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_refID = value) = False) Then
                If Me._tbl_AnimalColor.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_refID = value
                Me.SendPropertyChanged("col_refID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable user column; Nullable.Equals compares both HasValue and the value, so Nothing to 0
    ''' is a change while Nothing to Nothing is not.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Color", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_Color() As String
        Get
            Return Me._col_Color
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Color, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Color = value
                Me.SendPropertyChanged("col_Color")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Parent color of this translation; assigning it moves the row between the parents'
    ''' tbl_AnimalColorTranslations collections and sets col_refID.
    ''' </summary>
    <Association(Name:="tbl_AnimalColor_tbl_AnimalColorTranslation", Storage:="_tbl_AnimalColor", ThisKey:="col_refID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalColor() As tbl_AnimalColor
        Get
            Return Me._tbl_AnimalColor.Entity
        End Get
        Set(ByVal value As tbl_AnimalColor)
            Dim previousValue As tbl_AnimalColor = Me._tbl_AnimalColor.Entity
            ' The OrElse lets an equal value, including Nothing, still pass when the reference has
            ' never been loaded or assigned, so that assignment is recorded and later key edits
            ' are locked.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_AnimalColor.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The old parent is unhooked first, with this side cleared before the collection
                ' removal, so its collection no longer lists this row.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_AnimalColor.Entity = Nothing
                    previousValue.tbl_AnimalColorTranslations.Remove(Me)
                End If
                Me._tbl_AnimalColor.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_AnimalColorTranslations.Add(Me)
                    ' Writes the backing field rather than col_refID, because that setter would
                    ' throw now that the reference holds a value.
                    Me._col_refID = value.col_ID
                Else
                    ' Nothing assigned to an Integer yields 0, so removing the parent leaves
                    ' col_refID at 0 rather than a null key.
                    Me._col_refID = Nothing
                End If
                Me.SendPropertyChanged("tbl_AnimalColor")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Language of this translation; the key copied is the country's col_Culturename, so for a
    ''' country whose culture name is "fr-FR" col_LanguageCode becomes "fr-FR".
    ''' </summary>
    <Association(Name:="tbl_Country_tbl_AnimalColorTranslation", Storage:="_tbl_Country", ThisKey:="col_LanguageCode", OtherKey:="col_Culturename", IsForeignKey:=True)>
    Public Property tbl_Country() As tbl_Country
        Get
            Return Me._tbl_Country.Entity
        End Get
        Set(ByVal value As tbl_Country)
            Dim previousValue As tbl_Country = Me._tbl_Country.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Country.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Country.Entity = Nothing
                    ' Keeps the previous country's tbl_AnimalColorTranslations collection from
                    ' still listing this row.
                    previousValue.tbl_AnimalColorTranslations.Remove(Me)
                End If
                Me._tbl_Country.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_AnimalColorTranslations.Add(Me)
                    Me._col_LanguageCode = value.col_Culturename
                Else
                    ' For this string key, clearing the country leaves Nothing in the field,
                    ' unlike the integer key which becomes 0.
                    Me._col_LanguageCode = Nothing
                End If
                Me.SendPropertyChanged("tbl_Country")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the backing delegate Visual Basic generates for the event; it
        ' is Nothing while no handler is attached, and then no event is raised.
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, tbl_AnimalColorTranslation.emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike SendPropertyChanging, this reports the actual property name, for example "col_Color"
    ''' or "tbl_Country".
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
#End Region

#Region "Inaktiv"
''' <summary>
''' Inactivation text translation entity; every column here is mapped with UpdateCheck.Never, so an
''' update finds the row by its primary key alone and no other column's original value is compared.
''' </summary>
<Table(Name:="dbo.tbl_AnimalInactiveTranslation")> _
Public Class tbl_AnimalInactiveTranslation
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    ''' <summary>
    ''' Shared empty-name argument reused for every PropertyChanging raised by this class.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_refID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_LanguageCode As String

    Private _col_InactivatedText As String

    ''' <summary>
    ''' Parent inactivation row; its loaded or assigned state locks col_refID against direct edits.
    ''' </summary>
    Private _tbl_AnimalInactive As EntityRef(Of tbl_AnimalInactive)

    Private _tbl_Country As EntityRef(Of tbl_Country)

    Public Sub New()
        MyBase.New()
        Me._tbl_AnimalInactive = New EntityRef(Of tbl_AnimalInactive)()
        Me._tbl_Country = New EntityRef(Of tbl_Country)()
    End Sub

    ''' <summary>
    ''' Identity key filled in from the database after insert through AutoSync.OnInsert; 0 on an
    ''' object not yet submitted.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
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

    ''' <summary>
    ''' Foreign key to tbl_AnimalInactive.col_ID; normally set through the tbl_AnimalInactive
    ''' association.
    ''' </summary>
    <Column(Storage:="_col_refID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_refID() As Integer
        Get
            Return Me._col_refID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_refID = value) = False) Then
                ' Throws once the parent reference holds a value, since the key would then
                ' disagree with it.
                If Me._tbl_AnimalInactive.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_refID = value
                Me.SendPropertyChanged("col_refID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional user reference compared with Nullable.Equals, so only a real change in presence or
    ''' value raises events.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Culture key matching tbl_Country.col_Culturename; locked against direct edits once the
    ''' country reference holds a value.
    ''' </summary>
    <Column(Storage:="_col_LanguageCode", DbType:="NVarChar(5) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_LanguageCode() As String
        Get
            Return Me._col_LanguageCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_LanguageCode, value) = False) Then
                If Me._tbl_Country.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_LanguageCode = value
                Me.SendPropertyChanged("col_LanguageCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Localized inactivation text, at most 50 characters in the database column.
    ''' </summary>
    <Column(Storage:="_col_InactivatedText", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_InactivatedText() As String
        Get
            Return Me._col_InactivatedText
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_InactivatedText, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_InactivatedText = value
                Me.SendPropertyChanged("col_InactivatedText")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Moves this translation between parents' tbl_AnimalInactiveTranslations collections and
    ''' copies the parent's col_ID into col_refID.
    ''' </summary>
    <Association(Name:="tbl_AnimalInactive_tbl_AnimalInactiveTranslation", Storage:="_tbl_AnimalInactive", ThisKey:="col_refID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_AnimalInactive() As tbl_AnimalInactive
        Get
            Return Me._tbl_AnimalInactive.Entity
        End Get
        Set(ByVal value As tbl_AnimalInactive)
            Dim previousValue As tbl_AnimalInactive = Me._tbl_AnimalInactive.Entity
            ' Passes when the parent differs, or when the reference has never been set, so a first
            ' assignment of Nothing is still recorded.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_AnimalInactive.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_AnimalInactive.Entity = Nothing
                    previousValue.tbl_AnimalInactiveTranslations.Remove(Me)
                End If
                Me._tbl_AnimalInactive.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_AnimalInactiveTranslations.Add(Me)
                    ' Assigned to the field directly because the col_refID setter would now throw.
                    Me._col_refID = value.col_ID
                Else
                    ' Clearing the parent stores 0, the Integer default for Nothing.
                    Me._col_refID = Nothing
                End If
                Me.SendPropertyChanged("tbl_AnimalInactive")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Language of this text; assigning a country copies its col_Culturename into col_LanguageCode.
    ''' </summary>
    <Association(Name:="tbl_Country_tbl_AnimalInactiveTranslation", Storage:="_tbl_Country", ThisKey:="col_LanguageCode", OtherKey:="col_Culturename", IsForeignKey:=True)>
    Public Property tbl_Country() As tbl_Country
        Get
            Return Me._tbl_Country.Entity
        End Get
        Set(ByVal value As tbl_Country)
            Dim previousValue As tbl_Country = Me._tbl_Country.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Country.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Country.Entity = Nothing
                    previousValue.tbl_AnimalInactiveTranslations.Remove(Me)
                End If
                Me._tbl_Country.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_AnimalInactiveTranslations.Add(Me)
                    ' Field write avoids the col_LanguageCode setter's lock, which is already in
                    ' force at this point.
                    Me._col_LanguageCode = value.col_Culturename
                Else
                    Me._col_LanguageCode = Nothing
                End If
                Me.SendPropertyChanged("tbl_Country")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises only when a handler is attached, using the shared empty-name arguments.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, tbl_AnimalInactiveTranslation.emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Reports the actual property name to PropertyChanged listeners.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
#End Region

#Region "Sex"
''' <summary>
''' Sex translation entity mapped with UpdateCheck.Never on each column, so updates match the row by
''' primary key alone.
''' </summary>
<Table(Name:="dbo.tbl_AnimalSexTranslation")> _
Public Class tbl_AnimalSexTranslation
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    ''' <summary>
    ''' Shared empty-name argument object for this class's PropertyChanging events.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_refID As Integer

    Private _col_LanguageCode As String

    Private _col_Sex As String


    Private _col_UserID As System.Nullable(Of Integer)

    ''' <summary>
    ''' Parent sex row; once loaded or assigned, col_refID can only change through tbl_AnimalSex.
    ''' </summary>
    Private _tbl_AnimalSex As EntityRef(Of tbl_AnimalSex)

    Private _tbl_Country As EntityRef(Of tbl_Country)

    Public Sub New()
        MyBase.New()
        Me._tbl_AnimalSex = New EntityRef(Of tbl_AnimalSex)()
        Me._tbl_Country = New EntityRef(Of tbl_Country)()
    End Sub

    ''' <summary>
    ''' Database identity key, read back after insert through AutoSync.OnInsert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)>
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

    ''' <summary>
    ''' Foreign key to tbl_AnimalSex.col_ID.
    ''' </summary>
    <Column(Storage:="_col_refID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_refID() As Integer
        Get
            Return Me._col_refID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_refID = value) = False) Then
                ' Rejects a direct key change when it would disagree with the held parent
                ' reference.
                If Me._tbl_AnimalSex.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_refID = value
                Me.SendPropertyChanged("col_refID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LanguageCode", DbType:="NVarChar(5) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_LanguageCode() As String
        Get
            Return Me._col_LanguageCode
        End Get
        Set(ByVal value As String)
            ' Ordinal comparison, so a case-only change of the culture name counts as a change and
            ' is subject to the country lock.
            If (String.Equals(Me._col_LanguageCode, value) = False) Then
                If Me._tbl_Country.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_LanguageCode = value
                Me.SendPropertyChanged("col_LanguageCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Localized sex label, at most 50 characters in the database column.
    ''' </summary>
    <Column(Storage:="_col_Sex", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_Sex() As String
        Get
            Return Me._col_Sex
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Sex, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Sex = value
                Me.SendPropertyChanged("col_Sex")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional user reference; Nullable.Equals treats Nothing to Nothing as unchanged.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Keeps the parents' tbl_AnimalSexTranslations collections and col_refID consistent with the
    ''' assigned parent.
    ''' </summary>
    <Association(Name:="tbl_AnimalSex_tbl_AnimalSexTranslation", Storage:="_tbl_AnimalSex", ThisKey:="col_refID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalSex() As tbl_AnimalSex
        Get
            Return Me._tbl_AnimalSex.Entity
        End Get
        Set(ByVal value As tbl_AnimalSex)
            Dim previousValue As tbl_AnimalSex = Me._tbl_AnimalSex.Entity
            ' Same value still passes when the reference was never set, so that first assignment
            ' is recorded.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_AnimalSex.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_AnimalSex.Entity = Nothing
                    ' Removes this row from the previous parent's collection after clearing this
                    ' side of the link.
                    previousValue.tbl_AnimalSexTranslations.Remove(Me)
                End If
                Me._tbl_AnimalSex.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_AnimalSexTranslations.Add(Me)
                    ' Copies the parent key into the field, bypassing the now-locked col_refID
                    ' setter.
                    Me._col_refID = value.col_ID
                Else
                    ' Removing the parent leaves col_refID at 0.
                    Me._col_refID = Nothing
                End If
                Me.SendPropertyChanged("tbl_AnimalSex")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Language of this label; assigning a country sets col_LanguageCode to its col_Culturename.
    ''' </summary>
    <Association(Name:="tbl_Country_tbl_AnimalSexTranslation", Storage:="_tbl_Country", ThisKey:="col_LanguageCode", OtherKey:="col_Culturename", IsForeignKey:=True)>
    Public Property tbl_Country() As tbl_Country
        Get
            Return Me._tbl_Country.Entity
        End Get
        Set(ByVal value As tbl_Country)
            Dim previousValue As tbl_Country = Me._tbl_Country.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Country.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Country.Entity = Nothing
                    previousValue.tbl_AnimalSexTranslations.Remove(Me)
                End If
                Me._tbl_Country.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_AnimalSexTranslations.Add(Me)
                    ' Direct field write, since the col_LanguageCode setter throws once the
                    ' country reference holds a value.
                    Me._col_LanguageCode = value.col_Culturename
                Else
                    ' Clearing the country leaves the language key Nothing.
                    Me._col_LanguageCode = Nothing
                End If
                Me.SendPropertyChanged("tbl_Country")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Change-tracking hook called before each stored change; no event when no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, tbl_AnimalSexTranslation.emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Called after each stored change with the name of the property that changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
#End Region
#End Region
