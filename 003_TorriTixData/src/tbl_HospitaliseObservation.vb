' Maps one row of dbo.tbl_HospitaliseObservation as a LINQ to SQL entity. Each row holds an
' observation text with eating, drinking, urine, faeces, vomiting and temperature readings, linked
' to a hospitalise record and to the user who wrote it. Column setters raise PropertyChanging
' before and PropertyChanged after each real change, so a tracking DataContext can see edits. The
' two foreign-key IDs are kept in step with their EntityRef associations. During SubmitChanges,
' OnValidate stamps col_UserID and col_RDate and runs Validate. The EntityBase hooks
' ContextOnSubmit and ContextSubmitted update the journal's date and replace this observation's
' journal attachment, keyed by the database-assigned col_ID.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Common
Imports Torritix.Common.MemberInfo
Imports Torritix.Common.Resources.StringsRes
Imports Torritix.Common.StdLib
Imports Torritix.Common.Bll
Imports Torritix.Security

<Table(Name:="dbo.tbl_HospitaliseObservation")> Public Class tbl_HospitaliseObservation
    Inherits EntityBase
    Implements ILinqToSqlValidate, INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Both EntityRef fields start at their default value, which holds no entity and reports
    ''' HasLoadedOrAssignedValue as False, so the foreign-key ID setters accept values until an
    ''' association is assigned or loaded.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_User = CType(Nothing, EntityRef(Of tbl_User))
        Me._tbl_Hospitalise = CType(Nothing, EntityRef(Of tbl_Hospitalise))
    End Sub

#Region "Columns"
    Private _col_ID As Integer
    ''' <summary>
    ''' Identity primary key: AutoSync.OnInsert copies the database-generated value back into
    ''' _col_ID after an insert, so on a new object it stays 0 until SubmitChanges inserts the row.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Every setter compares first, so assigning the current value raises no events and the
            ' DataContext records no change.
            If (Me._col_ID <> value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    Private _col_HospitaliseID As Integer
    <Column(Storage:="_col_HospitaliseID", DbType:="Int NOT NULL")> Public Property col_HospitaliseID() As Integer
        Get
            Return Me._col_HospitaliseID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_HospitaliseID <> value) Then
                ' Once the tbl_Hospitalise association has been loaded or assigned, the ID may
                ' only change through that property; changing it here would leave the key and the
                ' referenced entity out of step, so the setter throws instead.
                If (Me._tbl_Hospitalise.HasLoadedOrAssignedValue) Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._col_HospitaliseID = value
                Me.SendPropertyChanged("col_HospitaliseID")
            End If
        End Set
    End Property
    Private _col_Observation As String
    ''' <summary>
    ''' Mapped as NOT NULL. Validate rejects Nothing or empty text before a save, and
    ''' ContextSubmitted relies on that by calling Trim on it directly.
    ''' </summary>
    <Column(Storage:="_col_Observation", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)> Public Property col_Observation() As String
        Get
            Return Me._col_Observation
        End Get
        Set(ByVal value As String)
            ' The two-argument String.Equals accepts Nothing on either side, so moving between
            ' Nothing and a value counts as a change.
            If (String.Equals(Me._col_Observation, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Observation = value
                Me.SendPropertyChanged("col_Observation")
            End If
        End Set
    End Property
    Private _col_WrittenByUserID As Integer
    <Column(Storage:="_col_WrittenByUserID", DbType:="Int NOT NULL")> Public Property col_WrittenByUserID() As Integer
        Get
            Return Me._col_WrittenByUserID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_WrittenByUserID <> value) Then
                ' Same guard as col_HospitaliseID: after tbl_User is loaded or assigned, change
                ' the writer through tbl_User instead.
                If (Me._tbl_User.HasLoadedOrAssignedValue) Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._col_WrittenByUserID = value
                Me.SendPropertyChanged("col_WrittenByUserID")
            End If
        End Set
    End Property
    Private _col_Date As Date
    <Column(Storage:="_col_Date", DbType:="DateTime NOT NULL")> Public Property col_Date() As Date
        Get
            Return Me._col_Date
        End Get
        Set(ByVal value As Date)
            If (Me._col_Date <> value) Then
                Me.SendPropertyChanging()
                Me._col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property
    Private _col_Eating As String
    <Column(Storage:="_col_Eating", DbType:="NVarChar(50)")> Public Property col_Eating() As String
        Get
            Return Me._col_Eating
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Eating, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Eating = value
                Me.SendPropertyChanged("col_Eating")
            End If
        End Set
    End Property
    Private _col_Drinking As String
    <Column(Storage:="_col_Drinking", DbType:="NVarChar(50)")> Public Property col_Drinking() As String
        Get
            Return Me._col_Drinking
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Drinking, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Drinking = value
                Me.SendPropertyChanged("col_Drinking")
            End If
        End Set
    End Property
    Private _col_Urine As String
    <Column(Storage:="_col_Urine", DbType:="NVarChar(50)")> Public Property col_Urine() As String
        Get
            Return Me._col_Urine
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Urine, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Urine = value
                Me.SendPropertyChanged("col_Urine")
            End If
        End Set
    End Property
    Private _col_Faeces As String
    <Column(Storage:="_col_Faeces", DbType:="NVarChar(50)")> Public Property col_Faeces() As String
        Get
            Return Me._col_Faeces
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Faeces, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Faeces = value
                Me.SendPropertyChanged("col_Faeces")
            End If
        End Set
    End Property
    Private _col_Vomiting As String
    <Column(Storage:="_col_Vomiting", DbType:="NVarChar(50)")> Public Property col_Vomiting() As String
        Get
            Return Me._col_Vomiting
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Vomiting, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Vomiting = value
                Me.SendPropertyChanged("col_Vomiting")
            End If
        End Set
    End Property
    Private _col_Temperature As String
    ''' <summary>
    ''' Stored as text, but GetTextForJournalAttachment converts it with CDec, so a non-empty value
    ''' must parse as a decimal in the current culture or the conversion throws.
    ''' </summary>
    <Column(Storage:="_col_Temperature", DbType:="NVarChar(50)")> Public Property col_Temperature() As String
        Get
            Return Me._col_Temperature
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Temperature, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Temperature = value
                Me.SendPropertyChanged("col_Temperature")
            End If
        End Set
    End Property
    Private _col_UserID As Nullable(Of Integer)
    ''' <summary>
    ''' OnValidate overwrites this with User.UserId on every insert and update, so a value set
    ''' earlier does not survive a save.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int")> Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable(Of Integer).Equals treats two empty values as equal and an empty value as
            ' unequal to any number, without throwing.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    Private _col_RDate As Date
    ''' <summary>
    ''' Refreshed to Now by OnValidate on each insert and update, separately from the user-entered
    ''' col_Date.
    ''' </summary>
    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            If (Me._col_RDate <> value) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property
#End Region

#Region "Associations"
    Private _tbl_User As EntityRef(Of tbl_User)
    <Association(Name:="tbl_User_tbl_HospitaliseObservation", Storage:="_tbl_User", ThisKey:="col_WrittenByUserID", OtherKey:="col_ID", IsForeignKey:=True)> Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(ByVal value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            ' Enters when the user differs or the reference was never loaded or assigned, so even
            ' assigning Nothing on a fresh object marks the reference as assigned and locks the
            ' col_WrittenByUserID setter.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' Unlinks the observation from the previous user's tbl_HospitaliseObservations
                ' before linking it to the new one, so this setter never leaves it in two users'
                ' collections.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_HospitaliseObservations.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_HospitaliseObservations.Add(Me)
                    ' The key is copied straight into the backing field, which bypasses the
                    ' col_WrittenByUserID setter whose guard would throw now that the reference is
                    ' assigned.
                    Me._col_WrittenByUserID = value.col_ID
                Else
                    ' Nothing becomes 0 for an Integer, and Validate treats a writer ID of 0 as a
                    ' missing required field, so clearing tbl_User makes the next save fail
                    ' validation.
                    Me._col_WrittenByUserID = Nothing
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property
    Private _tbl_Hospitalise As EntityRef(Of tbl_Hospitalise)
    <Association(Name:="tbl_Hospitalise_tbl_HospitaliseObservation", Storage:="_tbl_Hospitalise", ThisKey:="col_HospitaliseID", OtherKey:="col_ID", IsForeignKey:=True)> Public Property tbl_Hospitalise() As tbl_Hospitalise
        Get
            Return Me._tbl_Hospitalise.Entity
        End Get
        Set(ByVal value As tbl_Hospitalise)
            Dim previousValue As tbl_Hospitalise = Me._tbl_Hospitalise.Entity
            ' Same pattern as tbl_User: unlink from the old record's collection, link to the new
            ' one and copy its col_ID into _col_HospitaliseID. ContextSubmitted reads
            ' tbl_Hospitalise.tbl_Journal, so a saved observation needs this set.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Hospitalise.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Hospitalise.Entity = Nothing
                    previousValue.tbl_HospitaliseObservations.Remove(Me)
                End If
                Me._tbl_Hospitalise.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_HospitaliseObservations.Add(Me)
                    Me._col_HospitaliseID = value.col_ID
                Else
                    Me._col_HospitaliseID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Hospitalise")
            End If
        End Set
    End Property
#End Region

#Region "Changed/Changing Events"
    Public Event PropertyChanging(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangingEventArgs) _
        Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    ''' <summary>
    ''' One shared args instance with an empty property name is reused for every PropertyChanging
    ''' event, avoiding an allocation per change; listeners get no property name from it.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) _
        Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden backing field Visual Basic creates for the event. It
        ' is Nothing when no handler is attached, and the method then returns without raising.
        If PropertyChangingEvent Is Nothing Then Return
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If PropertyChangedEvent Is Nothing Then Return
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
#End Region

#Region "Validate"
    ''' <summary>
    ''' Clears earlier errors, then records a required-field entry by property name for each failed
    ''' check. OnValidate calls it just before ThrowExceptionOnValidationError, so empty text or a
    ''' writer ID of 0 feeds the error that stops the save.
    ''' </summary>
    Public Sub Validate() Implements ILinqToSqlValidate.Validate
        ClearAllErrors()
        If String.IsNullOrEmpty(col_Observation) Then
            AddRequiredField(GetPropertyName(Function(w As tbl_HospitaliseObservation) w.col_Observation))
        End If
        If col_WrittenByUserID = 0 Then
            AddRequiredField(GetPropertyName(Function(w As tbl_HospitaliseObservation) w.col_WrittenByUserID))
        End If
    End Sub
#End Region


#Region "Attachments"
    Private Function GetTextForJournalAttachment() As String
        Dim strTmp As String = ""
        ' CDec followed by "0.##" keeps at most two decimals and drops trailing zeros: "38.50"
        ' becomes "38.5", "38.456" becomes "38.46" and "39" stays "39".
        If Not String.IsNullOrEmpty(col_Temperature) Then strTmp = CDec(col_Temperature).ToString("0.##")
        ' Produces the col_Date time in short-time format, then a label and value for each reading
        ' separated by commas, then a carriage return and the observation label with
        ' col_Observation; empty readings still print their label.
        Dim strText As String = "" & col_Date.ToString("t") & "   " & Eating & col_Eating & "," & " " & Drinking & col_Drinking & "," & " " & Urine & col_Urine & "," & " " & Faeces & col_Faeces & "," & " " & Vomiting & col_Vomiting & "," & " " & Temperature & strTmp & vbCr & Observation & "" & col_Observation
        Return strText
    End Function

    ''' <summary>
    ''' Acts only on a TorriTixDataContext and ignores any other context type. It first deletes any
    ''' existing attachment found by the HospitaliseObservation type and col_ID, so an update
    ''' replaces the attachment rather than adding a second one.
    ''' </summary>
    Public Overrides Sub ContextSubmitted(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As ChangeAction)

        If TypeOf pContext Is TorriTixDataContext Then
            Dim existingJournalAttachment As tbl_JournalAttachment = Nothing

            ' Remove old journal attachment
            existingJournalAttachment = CType(pContext, TorriTixDataContext).JournalControllerInstance.JournalAttachment.GetJournalAttachmentByTypeAndRefID(JournalAttachmentTypeEnum.HospitaliseObservation, col_ID)
            ' The delete runs before the change-action check, so deleting the observation also
            ' removes its attachment, and for a delete the method stops right after.
            If Not existingJournalAttachment Is Nothing Then CType(pContext, TorriTixDataContext).JournalControllerInstance.JournalAttachment.DeleteJournalAttachment(existingJournalAttachment.col_ID, True)

            ' Add new journal attachment
            If changeAction = System.Data.Linq.ChangeAction.Delete Then Exit Sub

            ' The new attachment is linked to the hospitalise record's journal, so tbl_Hospitalise
            ' and its tbl_Journal must both be set here. ContextOnSubmit, by contrast, checks both
            ' for Nothing.
            Dim JournalAttachment As New tbl_JournalAttachment
            With JournalAttachment
                .col_JournalAttachmentTypeID = JournalAttachmentTypeEnum.HospitaliseObservation
                .tbl_Journal = tbl_Hospitalise.tbl_Journal
                .col_RDate = Now
                .col_RefID = col_ID
                ' Caps the text at 250 characters: a 300-character trimmed observation keeps its
                ' first 247 characters plus "...", exactly 250, while 250 or fewer pass unchanged.
                If col_Observation.Trim.Length > 250 Then
                    .col_Text = col_Observation.Trim.Substring(0, 247) & "..."
                Else
                    .col_Text = col_Observation.Trim
                End If
                .col_UserID = Security.User.UserId
                .col_EventName = "Hospitalise observation"
            End With
            ' The attachment is inserted and SubmitChanges is called again on the same context, so
            ' the attachment and the journal's new update date are saved in a second round of
            ' submission.
            tbl_Hospitalise.tbl_Journal.col_UDate = Now
            CType(pContext, TorriTixDataContext).tbl_JournalAttachments.InsertOnSubmit(JournalAttachment)
            CType(pContext, TorriTixDataContext).SubmitChanges()

        End If
    End Sub


    ''' <summary>
    ''' Updates the journal's date for any change action, but only when both the hospitalise record
    ''' and its journal are present; a missing link just skips it.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As ChangeAction)
        If tbl_Hospitalise IsNot Nothing AndAlso tbl_Hospitalise.tbl_Journal IsNot Nothing Then tbl_Hospitalise.tbl_Journal.col_UDate = Now

    End Sub
#End Region

    ''' <summary>
    ''' Returns col_ID, which is 0 until the row has been inserted.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' LINQ to SQL finds a private method with this name and a ChangeAction parameter on a mapped
    ''' entity and calls it for each pending change during SubmitChanges. Inserts and updates get
    ''' col_UserID and col_RDate stamped before Validate, so the stamps are written with the row;
    ''' deletes skip both stamping and validation.
    ''' </summary>
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        If ((action = System.Data.Linq.ChangeAction.Insert) _
                Or (action = System.Data.Linq.ChangeAction.Update)) Then
            col_UserID = User.UserId
            col_RDate = Now
            If action = System.Data.Linq.ChangeAction.Insert Then
            End If
            Validate()
            ThrowExceptionOnValidationError()
        End If
    End Sub
End Class
