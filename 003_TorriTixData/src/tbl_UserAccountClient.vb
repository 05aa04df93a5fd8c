' Maps a LINQ to SQL row that links a user record to an account client and a department, and
' stores an encrypted speed login. Writes to the speed login go through DecryptedSpeedLogin, which
' RSA-encrypts into col_SpeedLogin, and reads decrypt it back. Each mapped setter raises
' PropertyChanging before a real change and PropertyChanged after it, and the PropertyChanged
' handler runs per-field length and required checks. Before submit, ContextOnSubmit either stamps
' col_UserID or flags a delete. OnValidate then runs the prefix, uniqueness, required and length
' checks, and throws ValidationException at the first failing stage.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Common.Bll
Imports Torritix.Security.Encryption
Imports Torritix.Security
Imports Torritix.Common.Resources

<Table(Name:="dbo.tbl_UserAccountClient")> _
Public Class tbl_UserAccountClient
	Inherits EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

       ''' <summary>
       ''' Set only for a delete in ContextOnSubmit; once true, OnValidate clears errors and returns
       ''' without checking, so a row whose data fails validation can still be removed.
       ''' </summary>
       Private m_SuspendValidation As Boolean = False
	Private _col_ID As Int32
	Private _col_AccountClientID As Int32
	Private _col_DepartmentID As Int32
	Private _col_RefUserID As Int32
	''' <summary>
	''' Nullable, unlike the other keys, and overwritten with User.UserId on every insert and update
	''' in ContextOnSubmit.
	''' </summary>
	Private _col_UserID As Nullable(Of Int32)
	Private _col_SpeedLogin As String
	''' <summary>
	''' Association holders for the three foreign keys; while one holds a loaded or assigned entity,
	''' the matching col_ setter refuses a direct ID change.
	''' </summary>
	Private _tbl_Department As EntityRef(Of tbl_Department) = New EntityRef(Of tbl_Department)
	Private _tbl_User As EntityRef(Of tbl_User) = New EntityRef(Of tbl_User)
	Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient) = New EntityRef(Of tbl_AccountClient)
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	''' <summary>
	''' One shared instance with an empty name is raised for every PropertyChanging, so listeners
	''' learn that the entity is about to change but not which property.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

       ''' <summary>
       ''' Returns the identity key, which stays 0 until the database assigns it on insert and
       ''' AutoSync copies it back.
       ''' </summary>
       Public Overrides Function GetID() As Integer
           Return col_ID
       End Function

       ''' <summary>
       ''' A delete marks the instance so that OnValidate skips its checks; an insert or update
       ''' records the current User.UserId in col_UserID. The base call comes last, after these
       ''' fields are set.
       ''' </summary>
       Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As System.Data.Linq.ChangeAction)

           Select Case changeAction

               Case Linq.ChangeAction.Delete
                   m_SuspendValidation = True

               Case Linq.ChangeAction.Update, Linq.ChangeAction.Insert
                   col_UserID = User.UserId

           End Select

           MyBase.ContextOnSubmit(pContext, changeAction)

       End Sub

       ''' <summary>
       ''' Returns Nothing for a null or empty stored value. The setter ignores null or empty input,
       ''' so assigning an empty string leaves the existing encrypted value in place.
       ''' </summary>
       Public Property DecryptedSpeedLogin() As String
           Get
               If Not IsDBNull(col_SpeedLogin) AndAlso Not String.IsNullOrEmpty(col_SpeedLogin) Then
                   Return Decrypt(col_SpeedLogin, Algorithm.RSA)
               End If

               Return Nothing
           End Get
           Set(value As String)
               If Not String.IsNullOrEmpty(value) Then
                   col_SpeedLogin = Encrypt(value, Algorithm.RSA)
               End If
           End Set
       End Property

       ''' <summary>
       ''' Runs after every raised PropertyChanged, including association changes. Required-field
       ''' checking is skipped whenever HasErrors is already true, and that covers errors on any
       ''' property, not only the one just changed; for example, an existing length error on another
       ''' field suppresses it.
       ''' </summary>
       Private Sub tbl_UserAccountClient_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles Me.PropertyChanged

           ValidateFieldLength(e.PropertyName)

           If Not HasErrors Then
               ValidateRequiredField(e.PropertyName)
           End If

       End Sub

       ''' <summary>
       ''' Clears only its own error key first, so a corrected value drops the old message. The
       ''' check passes when the text begins with User.UserId: for UserId 42, "42abc" gives IndexOf
       ''' 0 and passes, while "x42" (1) and "abc" (-1) add the error. Null or empty input adds
       ''' nothing.
       ''' </summary>
       Private Sub CheckSpeedLoginForUserIdPrefix(ByVal value As String)

           RemoveValidationError("DecryptedSpeedLogin")

           If Not value = Nothing AndAlso Not String.IsNullOrEmpty(value) Then
               If Not value.IndexOf(User.UserId.ToString()) = 0 Then
                   AddValidationError(String.Format(StringsRes.SpeedloginsMustStartWithUserID, User.UserId.ToString()), "DecryptedSpeedLogin")
               End If
           End If

       End Sub

       ''' <summary>
       ''' Queries a fresh TorriTixDataContext for other rows holding the same stored
       ''' col_SpeedLogin, excluding this row by col_ID. The comparison is made on the encrypted
       ''' text, not on the decrypted login. An unsaved row has col_ID 0, so no stored identity row
       ''' is excluded.
       ''' </summary>
       Private Sub CheckSpeedLoginForDuplicates()

           If IsNothing(col_SpeedLogin) Then Exit Sub

           Using context As New TorriTixDataContext()
               Dim query = From a As tbl_UserAccountClient In context.tbl_UserAccountClients
                           Where a.col_SpeedLogin = col_SpeedLogin AndAlso a.col_ID <> col_ID

               If query.Any() Then
                   AddValidationError(StringsRes.SpeedloginNotUnique, "DecryptedSpeedLogin")
               End If
           End Using
       End Sub
       
       ''' <summary>
       ''' LINQ to SQL calls a method of this name and signature on each changed entity during
       ''' SubmitChanges. All errors are cleared before the suspend check, so a delete leaves no
       ''' stale errors. Prefix, duplicate and required errors are reported together; length checks
       ''' run only when those pass, so a row shows one stage's errors at a time.
       ''' </summary>
       Private Sub OnValidate(action As System.Data.Linq.ChangeAction)

           RemoveValidationError()

           If m_SuspendValidation Then
               Exit Sub
           End If

           CheckSpeedLoginForUserIdPrefix(DecryptedSpeedLogin)
           CheckSpeedLoginForDuplicates()
           ValidateRequiredFields()

           If HasErrors Then
               Throw New ValidationException([Error])
           End If

           ValidateFieldLengths()

           If HasErrors Then
               Throw New ValidationException([Error])
           End If

       End Sub

       Public Sub New()
           MyBase.New()
       End Sub
	
	''' <summary>
	''' Database-generated identity; LINQ to SQL sets it after insert, so callers do not assign it.
	''' </summary>
	<Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>  _
	Public Property col_ID() As Int32
		Get
			Return Me._col_ID
		End Get
		Set
               If ((Me._col_ID = Value) = False) Then
                   SendPropertyChanging()
                   Me._col_ID = Value
                   SendPropertyChanged("col_ID")
               End If
		End Set
	End Property
	
	''' <summary>
	''' Once tbl_AccountClient holds a loaded or assigned entity, changing this ID directly throws;
	''' change the association instead, whose setter writes the backing field without going through
	''' here.
	''' </summary>
	<Column(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")> _
	Public Property col_AccountClientID() As Int32
		Get
			Return Me._col_AccountClientID
		End Get
		Set
               If ((Me._col_AccountClientID = Value) = False) Then
                   If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
                       Throw New ForeignKeyReferenceAlreadyHasValueException
                   End If
                   SendPropertyChanging()
                   Me._col_AccountClientID = Value
                   SendPropertyChanged("col_AccountClientID")
               End If
		End Set
	End Property
	
	''' <summary>
	''' Same rule as col_AccountClientID, guarded by tbl_Department.
	''' </summary>
	<Column(Storage:="_col_DepartmentID", DbType:="Int NOT NULL")> _
	Public Property col_DepartmentID() As Int32
		Get
			Return Me._col_DepartmentID
		End Get
		Set
               If ((Me._col_DepartmentID = Value) = False) Then
                   If Me._tbl_Department.HasLoadedOrAssignedValue Then
                       Throw New ForeignKeyReferenceAlreadyHasValueException
                   End If
                   SendPropertyChanging()
                   Me._col_DepartmentID = Value
                   SendPropertyChanged("col_DepartmentID")
               End If
		End Set
	End Property
	
	''' <summary>
	''' Same rule as col_AccountClientID, guarded by tbl_User.
	''' </summary>
	<Column(Storage:="_col_RefUserID", DbType:="Int NOT NULL")> _
	Public Property col_RefUserID() As Int32
		Get
			Return Me._col_RefUserID
		End Get
		Set
               If ((Me._col_RefUserID = Value) = False) Then
                   If Me._tbl_User.HasLoadedOrAssignedValue Then
                       Throw New ForeignKeyReferenceAlreadyHasValueException
                   End If
                   SendPropertyChanging()
                   Me._col_RefUserID = Value
                   SendPropertyChanged("col_RefUserID")
               End If
		End Set
	End Property
	
	<Column(Storage:="_col_UserID", DbType:="Int")> _
	Public Property col_UserID() As Nullable(Of Int32)
		Get
			Return Me._col_UserID
		End Get
		Set
               ' Equals on the Nullable treats two Nothing values as equal, so assigning Nothing
               ' twice raises no events.
               If (Me._col_UserID.Equals(Value) = False) Then
                   SendPropertyChanging()
                   Me._col_UserID = Value
                   SendPropertyChanged("col_UserID")
               End If
		End Set
	End Property
	
	''' <summary>
	''' Holds the RSA-encrypted text, not the login the user types; assign through
	''' DecryptedSpeedLogin to keep it encrypted.
	''' </summary>
	<Column(Storage:="_col_SpeedLogin", DbType:="NVarChar(500)")> _
	Public Property col_SpeedLogin() As String
		Get
			Return Me._col_SpeedLogin
		End Get
		Set
               If (String.Equals(Me._col_SpeedLogin, Value) = False) Then
                   SendPropertyChanging()
                   Me._col_SpeedLogin = Value
                   SendPropertyChanged("col_SpeedLogin")
               End If
		End Set
	End Property
	
	''' <summary>
	''' The setter runs when the entity differs or the reference was never loaded. It detaches this
	''' row from the old department's tbl_UserAccountClients, attaches it to the new one and copies
	''' that department's col_ID into col_DepartmentID; assigning Nothing sets the key to 0.
	''' </summary>
	<Association(Name:="tbl_Department_tbl_UserAccountClient", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=True)>  _
	Public Property tbl_Department() As tbl_Department
		Get
			Return Me._tbl_Department.Entity
		End Get
		Set
			Dim previousValue As tbl_Department = Me._tbl_Department.Entity
               If ((Object.Equals(previousValue, Value) = False) OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = False)) Then
                   SendPropertyChanging()
                   If (Not (previousValue) Is Nothing) Then
                       Me._tbl_Department.Entity = Nothing
                       previousValue.tbl_UserAccountClients.Remove(Me)
                   End If
                   Me._tbl_Department.Entity = Value
                   If (Not (Value) Is Nothing) Then
                       Value.tbl_UserAccountClients.Add(Me)
                       Me._col_DepartmentID = Value.col_ID
                   Else
                       Me._col_DepartmentID = Nothing
                   End If
                   SendPropertyChanged("tbl_Department")
               End If
		End Set
	End Property
	
	''' <summary>
	''' Same two-sided update as tbl_Department, keeping tbl_User's collection and col_RefUserID in
	''' step.
	''' </summary>
	<Association(Name:="tbl_User_tbl_UserAccountClient", Storage:="_tbl_User", ThisKey:="col_RefUserID", OtherKey:="col_ID", IsForeignKey:=True)>  _
	Public Property tbl_User() As tbl_User
		Get
			Return Me._tbl_User.Entity
		End Get
		Set
			Dim previousValue As tbl_User = Me._tbl_User.Entity
               If ((Object.Equals(previousValue, Value) = False) OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                   SendPropertyChanging()
                   If (Not (previousValue) Is Nothing) Then
                       Me._tbl_User.Entity = Nothing
                       previousValue.tbl_UserAccountClients.Remove(Me)
                   End If
                   Me._tbl_User.Entity = Value
                   If (Not (Value) Is Nothing) Then
                       Value.tbl_UserAccountClients.Add(Me)
                       Me._col_RefUserID = Value.col_ID
                   Else
                       Me._col_RefUserID = Nothing
                   End If
                   SendPropertyChanged("tbl_User")
               End If
		End Set
	End Property
	
	''' <summary>
	''' Same two-sided update as tbl_Department, keeping tbl_AccountClient's collection and
	''' col_AccountClientID in step.
	''' </summary>
	<Association(Name:="tbl_AccountClient_tbl_UserAccountClient", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=True)>  _
	Public Property tbl_AccountClient() As tbl_AccountClient
		Get
			Return Me._tbl_AccountClient.Entity
		End Get
		Set
			Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
               If ((Object.Equals(previousValue, Value) = False) OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = False)) Then
                   SendPropertyChanging()
                   If (Not (previousValue) Is Nothing) Then
                       Me._tbl_AccountClient.Entity = Nothing
                       previousValue.tbl_UserAccountClients.Remove(Me)
                   End If
                   Me._tbl_AccountClient.Entity = Value
                   If (Not (Value) Is Nothing) Then
                       Value.tbl_UserAccountClients.Add(Me)
                       Me._col_AccountClientID = Value.col_ID
                   Else
                       Me._col_AccountClientID = Nothing
                   End If
                   SendPropertyChanged("tbl_AccountClient")
               End If
		End Set
	End Property
	
	''' <summary>
	''' LINQ to SQL change tracking relies on this event being raised before the field is written,
	''' so setters call it first.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Raised after the write; tbl_UserAccountClient_PropertyChanged in this class also handles it
	''' for field validation.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
