' Maps one row of dbo.tbl_JournalDiagnosis to a LINQ to SQL entity and adds diagnosis logic on top
' of the column and association members. Child rows in tbl_JournalDiagnosisLocations are split by
' col_Type into three groups (1, 2, and 7 to 10). Each group is read lazily into a cached
' DiagnosisLocationSelection, shown as text by the Text and Names properties, and rewritten by the
' matching Set*Selection method, which also refreshes that cache. OnSaving takes the pending
' change action, copies the date and responsible user from the journal's visit, stamps insert data
' and touches the parent journal. Association setters keep both ends of each link and the
' foreign-key fields in step.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Common.Bll

<Table(Name:="dbo.tbl_JournalDiagnosis")>
Public Class tbl_JournalDiagnosi
    Inherits Torritix.Data.EntityBase
    Implements ILinqToSqlValidate, INotifyPropertyChanging, INotifyPropertyChanged

#Region "Properties"


#End Region

    ''' <summary>
    ''' Returns the identity key, which stays 0 until the row is inserted and col_ID is synced back
    ''' from the database.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function
    ''' <summary>
    ''' Shows the skilled diagnosis text, so the result is Nothing when that column has not been
    ''' set.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.col_SkilledDiagnosis
    End Function
#Region "Validating"
    Public Sub Validate() Implements ILinqToSqlValidate.Validate

    End Sub
#End Region
    ''' <summary>
    ''' Runs the base save logic first, then adjusts this row and its parent journal before the
    ''' change is written.
    ''' </summary>
    Public Overrides Sub OnSaving(pChangeAction As ChangeAction)
        MyBase.OnSaving(pChangeAction)

        ' Both the journal and its visit must be present; otherwise col_Date and the responsible
        ' user keep whatever values they already had.
        If Me.tbl_Journal IsNot Nothing Then
            If Me.tbl_Journal.tbl_Visit IsNot Nothing Then
                Me.col_Date = Me.tbl_Journal.tbl_Visit.col_Date

                ' Assigning through the tbl_User1 association also sets col_ResponsibleUserID to
                ' that user's col_ID, which the foreign-key setter would refuse to do once the
                ' reference is loaded.
                Me.tbl_User1 = Me.tbl_Journal.tbl_Visit.tbl_User
            End If
        End If

        ' Only when the enterprise country code is "dk": an empty or whitespace skilled diagnosis
        ' takes over a non-empty comment, and the comment is cleared so the text is not kept
        ' twice. For example, SkilledDiagnosis "" and Comment "lame" become "lame" and Nothing.
        If Torritix.AppConfig.Settings.Enterprise.CountryCode = "dk" AndAlso String.IsNullOrWhiteSpace(col_SkilledDiagnosis) Then
            If Not String.IsNullOrWhiteSpace(col_Comment) Then
                col_SkilledDiagnosis = col_Comment
                col_Comment = Nothing
            End If
        End If
        ' Only inserts get these defaults; updates keep the existing creator and registration
        ' date.
        Select Case pChangeAction
            Case ChangeAction.Insert
                ' For an Integer, comparing with Nothing tests for 0, so only an unset user id is
                ' replaced with the current user's id.
                If Me.col_UserID = Nothing Then Me.col_UserID = Security.User.UserId
                Me.col_RDate = Now
        End Select

        '' same for journal
        If Me.tbl_Journal IsNot Nothing Then
            ' Runs for every change action passed in, so each save of a diagnosis also marks the
            ' parent journal as updated now by the current user.
            Me.tbl_Journal.col_UDate = Now
            Me.tbl_Journal.col_UserID = Security.User.UserId
        End If
    End Sub

    Private mTaxonomy As DiagnosisLocation = Nothing

    Private mTermini As DiagnosisLocation = Nothing

    Private mDiagnosisData As DiagnosisLocation = Nothing

    Private mTaxonomySelection As DiagnosisLocationSelection = Nothing
    Private mTerminiSelection As DiagnosisLocationSelection = Nothing
    Private mDiagnosisDataSelection As DiagnosisLocationSelection = Nothing

    ''' <summary>
    ''' The cache is built only on first read from rows with col_Type 7 to 10, using the
    ''' three-argument constructor so each element keeps its type. Later row changes made outside
    ''' SetDiagnosisDataSelection do not refresh it; setting the property to Nothing makes the next
    ''' read rebuild it.
    ''' </summary>
    Public Property DiagnosisDataSelection As DiagnosisLocationSelection
        Get
            If mDiagnosisDataSelection Is Nothing Then
                mDiagnosisDataSelection = New DiagnosisLocationSelection()
                Dim vItems As List(Of DiagnosisLocation) = (From x In Me.tbl_JournalDiagnosisLocations Where x.col_Type >= 7 AndAlso x.col_Type <= 10 Select New DiagnosisLocation(x.col_Code, x.col_Type, x.col_Name)).ToList()
                mDiagnosisDataSelection.SetSelection(vItems)
            End If
            Return mDiagnosisDataSelection
        End Get
        Set(value As DiagnosisLocationSelection)
            mDiagnosisDataSelection = value
        End Set
    End Property

    ''' <summary>
    ''' Lazily caches the col_Type 1 rows as code and name pairs. Setting Nothing forces a reload
    ''' from the rows on the next read.
    ''' </summary>
    Public Property TaxonomySelection As DiagnosisLocationSelection
        Get
            If mTaxonomySelection Is Nothing Then
                mTaxonomySelection = New DiagnosisLocationSelection()
                Dim vItems As List(Of DiagnosisLocation) = (From x In Me.tbl_JournalDiagnosisLocations Where x.col_Type = 1 Select New DiagnosisLocation(x.col_Code, x.col_Name)).ToList()
                mTaxonomySelection.SetSelection(vItems)
            End If
            Return mTaxonomySelection
        End Get
        Set(value As DiagnosisLocationSelection)
            mTaxonomySelection = value
        End Set
    End Property
    ''' <summary>
    ''' Lazily caches the col_Type 2 rows in the same way as TaxonomySelection.
    ''' </summary>
    Public Property TerminiSelection As DiagnosisLocationSelection
        Get
            If mTerminiSelection Is Nothing Then
                mTerminiSelection = New DiagnosisLocationSelection()
                Dim vItems As List(Of DiagnosisLocation) = (From x In Me.tbl_JournalDiagnosisLocations Where x.col_Type = 2 Select New DiagnosisLocation(x.col_Code, x.col_Name)).ToList()
                mTerminiSelection.SetSelection(vItems)
            End If
            Return mTerminiSelection
        End Get
        Set(value As DiagnosisLocationSelection)
            mTerminiSelection = value
        End Set
    End Property
    ''' <summary>
    ''' Writes one "code name" line per cached taxonomy item. Items (A1, Foo) and (B2, Bar) give "A1
    ''' Foo" and "B2 Bar" on separate lines; no items give "".
    ''' </summary>
    Public ReadOnly Property TaxonomyText As String
        Get
            Dim vItems As List(Of String) = (From x In Me.TaxonomySelection.Items Select x.Code & " " & x.Name).ToList()
            Return String.Join(Environment.NewLine, vItems)
        End Get
    End Property
    ''' <summary>
    ''' Joins only the names with "; ", so the same items give "Foo; Bar".
    ''' </summary>
    Public ReadOnly Property TaxonomyNames As String
        Get
            Dim vItems As List(Of String) = (From x In Me.TaxonomySelection.Items Select x.Name).ToList()
            Return String.Join("; ", vItems)
        End Get
    End Property

    ''' <summary>
    ''' Uses the same line format as TaxonomyText, applied to the col_Type 2 selection.
    ''' </summary>
    Public ReadOnly Property TerminiText As String
        Get
            Dim vItems As List(Of String) = (From x In Me.TerminiSelection.Items Select x.Code & " " & x.Name).ToList()
            Return String.Join(Environment.NewLine, vItems)
        End Get
    End Property
    Public ReadOnly Property TerminiNames As String
        Get
            Dim vItems As List(Of String) = (From x In Me.TerminiSelection.Items Select x.Name).ToList()
            Return String.Join("; ", vItems)
        End Get
    End Property

    ''' <summary>
    ''' Uses the same line format as TaxonomyText, applied to the col_Type 7 to 10 selection.
    ''' </summary>
    Public ReadOnly Property DiagnosisDataText As String
        Get
            Dim vItems As List(Of String) = (From x In Me.DiagnosisDataSelection.Items Select x.Code & " " & x.Name).ToList()
            Return String.Join(Environment.NewLine, vItems)
        End Get
    End Property
    Public ReadOnly Property DiagnosisDataNames As String
        Get
            Dim vItems As List(Of String) = (From x In Me.DiagnosisDataSelection.Items Select x.Name).ToList()
            Return String.Join("; ", vItems)
        End Get
    End Property

    ''' <summary>
    ''' Reads the child rows directly rather than the cached selection and takes only the first row
    ''' of types 7, 8, 9 and 10. The parts are then emitted in the order 7, 9, 8, 10.
    ''' </summary>
    Public ReadOnly Property DiagnosisDataCodes As String
        Get
            Dim vOrgan As tbl_JournalDiagnosisLocation = Me.tbl_JournalDiagnosisLocations.Where(Function(x) x.col_Type = 7).FirstOrDefault
            Dim vEtio As tbl_JournalDiagnosisLocation = Me.tbl_JournalDiagnosisLocations.Where(Function(x) x.col_Type = 8).FirstOrDefault
            Dim vLes As tbl_JournalDiagnosisLocation = Me.tbl_JournalDiagnosisLocations.Where(Function(x) x.col_Type = 10).FirstOrDefault
            Dim vMorph As tbl_JournalDiagnosisLocation = Me.tbl_JournalDiagnosisLocations.Where(Function(x) x.col_Type = 9).FirstOrDefault

            Dim vResult As String = ""
            ' A dash is added only once something has been written, so missing types leave no
            ' empty segments. Type 7 code "12" plus type 8 code "3" gives "GR12-LO3"; with no
            ' matching rows the result is "".
            If vOrgan IsNot Nothing Then
                If Not String.IsNullOrWhiteSpace(vResult) Then vResult += "-"
                vResult += "GR" + vOrgan.col_Code
            End If

            If vMorph IsNot Nothing Then
                If Not String.IsNullOrWhiteSpace(vResult) Then vResult += "-"
                vResult += "BE" + vMorph.col_Code
            End If

            If vEtio IsNot Nothing Then
                If Not String.IsNullOrWhiteSpace(vResult) Then vResult += "-"
                vResult += "LO" + vEtio.col_Code
            End If

            If vLes IsNot Nothing Then
                If Not String.IsNullOrWhiteSpace(vResult) Then vResult += "-"
                vResult += "SV" + vLes.col_Code
            End If

            Return vResult
        End Get
    End Property

    ''' <summary>
    ''' Only for the "dk" country code on a livestock animal is the code prefixed with "LK" and
    ''' followed by the data codes. Code "123" with data codes "GR12" gives "LK123-GR12"; with no
    ''' data codes it gives "LK123". In every other case col_Code is returned unchanged. The journal
    ''' and its animal must be loaded when the code is "dk".
    ''' </summary>
    Public ReadOnly Property FullDiagnosisCode As String
        Get
            If Torritix.AppConfig.Settings.Enterprise.CountryCode = "dk" AndAlso Me.tbl_Journal.tbl_Animal.IsLiveStock Then
                Dim vCode = "LK" + col_Code
                If Not String.IsNullOrWhiteSpace(DiagnosisDataCodes) Then vCode += "-" + DiagnosisDataCodes
                Return vCode

            Else
                Return col_Code
            End If
        End Get
    End Property

    ''' <summary>
    ''' True when col_Code starts with "DA", "L" or "S"; a null or empty code gives False. Code
    ''' "S10" gives True, and "X1" gives False.
    ''' </summary>
    Public ReadOnly Property HasLocationCategories As Boolean
        Get
            If Not String.IsNullOrEmpty(col_Code) Then
                If col_Code.StartsWith("DA") Or col_Code.StartsWith("L") Or col_Code.StartsWith("S") Then Return True
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Drops elements that are not real nodes and removes duplicates by DiagnosisLocation's own
    ''' equality. If the result matches the cached selection, nothing changes. Otherwise the cache
    ''' is updated first, every type 2 row is replaced, and the new rows wait for the caller's
    ''' SubmitChanges on dbContext.
    ''' </summary>
    Public Sub SetTerminiSelection(vSelectedElements As List(Of DiagnosisLocation), dbContext As TorriTixDataContext)
        vSelectedElements = vSelectedElements.Where(Function(x) x.IsRealNode).Distinct.ToList()
        If Me.TerminiSelection.SameAs(vSelectedElements) Then Return
        Me.TerminiSelection.SetSelection(vSelectedElements)
        ' The ToList snapshot is needed because Remove changes tbl_JournalDiagnosisLocations while
        ' the loop runs.
        Dim vDeleteElements As List(Of tbl_JournalDiagnosisLocation) = Me.tbl_JournalDiagnosisLocations.Where(Function(x) x.col_Type = 2).ToList()
        For Each vDelement As tbl_JournalDiagnosisLocation In vDeleteElements
            ' Rows that already have a database id are scheduled for deletion through the context.
            ' Rows not yet inserted (id 0) are just taken out of the set, and the detach callback
            ' clears their back reference.
            If vDelement.col_ID > 0 Then
                dbContext.tbl_JournalDiagnosisLocations.DeleteOnSubmit(vDelement)
            Else
                Me.tbl_JournalDiagnosisLocations.Remove(vDelement)
            End If
        Next
        For Each vElement As DiagnosisLocation In vSelectedElements
            Dim vDbElement As New tbl_JournalDiagnosisLocation
            vDbElement.col_Code = vElement.Code
            vDbElement.col_Name = vElement.Name
            vDbElement.col_Type = 2
            ' Adding to the set runs attach_tbl_JournalDiagnosisLocations, which links the new row
            ' to this diagnosis, so col_JournalDiagnosisID is filled when it is saved.
            Me.tbl_JournalDiagnosisLocations.Add(vDbElement)
        Next

    End Sub
    ''' <summary>
    ''' Same replace procedure as SetTerminiSelection, applied to the col_Type 1 rows.
    ''' </summary>
    Public Sub SetTaxonomySelection(vSelectedElements As List(Of DiagnosisLocation), dbContext As TorriTixDataContext)
        vSelectedElements = vSelectedElements.Where(Function(x) x.IsRealNode).Distinct.ToList()
        If Me.TaxonomySelection.SameAs(vSelectedElements) Then Return
        Me.TaxonomySelection.SetSelection(vSelectedElements)
        Dim vDeleteElements As List(Of tbl_JournalDiagnosisLocation) = Me.tbl_JournalDiagnosisLocations.Where(Function(x) x.col_Type = 1).ToList()
        For Each vDelement As tbl_JournalDiagnosisLocation In vDeleteElements
            If vDelement.col_ID > 0 Then
                dbContext.tbl_JournalDiagnosisLocations.DeleteOnSubmit(vDelement)
            Else
                Me.tbl_JournalDiagnosisLocations.Remove(vDelement)
            End If
        Next
        For Each vElement As DiagnosisLocation In vSelectedElements
            Dim vDbElement As New tbl_JournalDiagnosisLocation
            vDbElement.col_Code = vElement.Code
            vDbElement.col_Name = vElement.Name
            vDbElement.col_Type = 1
            Me.tbl_JournalDiagnosisLocations.Add(vDbElement)
        Next

    End Sub
    ''' <summary>
    ''' Same replace procedure, applied to the rows with col_Type 7 to 10. Each new row takes its
    ''' type from the element rather than from a fixed value.
    ''' </summary>
    Public Sub SetDiagnosisDataSelection(vSelectedElements As List(Of DiagnosisLocation), dbContext As TorriTixDataContext)
        vSelectedElements = vSelectedElements.Where(Function(x) x.IsRealNode).Distinct.ToList()
        If Me.DiagnosisDataSelection.SameAs(vSelectedElements) Then Return
        Me.DiagnosisDataSelection.SetSelection(vSelectedElements)
        Dim vDeleteElements As List(Of tbl_JournalDiagnosisLocation) = Me.tbl_JournalDiagnosisLocations.Where(Function(x) x.col_Type >= 7 AndAlso x.col_Type <= 10).ToList()
        For Each vDelement As tbl_JournalDiagnosisLocation In vDeleteElements
            If vDelement.col_ID > 0 Then
                dbContext.tbl_JournalDiagnosisLocations.DeleteOnSubmit(vDelement)
            Else
                Me.tbl_JournalDiagnosisLocations.Remove(vDelement)
            End If
        Next
        For Each vElement As DiagnosisLocation In vSelectedElements
            Dim vDbElement As New tbl_JournalDiagnosisLocation
            vDbElement.col_Code = vElement.Code
            vDbElement.col_Name = vElement.Name
            vDbElement.col_Type = vElement.Type
            Me.tbl_JournalDiagnosisLocations.Add(vDbElement)
        Next
    End Sub

#Region "Mapping"
    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging event, so
    ''' listeners learn that something is about to change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Backing fields for the mapped columns. The column setters compare against these before
    ''' raising any events.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_JournalID As Integer
    Private _col_ResponsibleUserID As Integer
    Private _col_UserID As Integer
    Private _col_Code As String
    Private _col_Comment As String
    Private _col_Date As Date
    Private _col_DepartmentID As Integer
    Private _col_OrganLocation As String
    Private _col_RDate As Date
    Private _col_SkilledDiagnosis As String
    Private _col_SentSDB As Nullable(Of Date)
    Private _col_TreatmentCode As String
    Private _col_Batch As Nullable(Of Boolean)
    Private _col_GUID As Nullable(Of Guid)
    Private _col_PyramidionRegID As Nullable(Of Integer)
    Private _col_ReportingDate As Nullable(Of Date)
    ''' <summary>
    ''' The EntitySets hold the child rows, and the EntityRefs hold the lazily loaded parent user,
    ''' responsible user and journal.
    ''' </summary>
    Private _tbl_JournalDiagnosisLocations As EntitySet(Of tbl_JournalDiagnosisLocation)
    Private _tbl_JournalMedicines As EntitySet(Of tbl_JournalMedicine)
    Private _tbl_User As EntityRef(Of tbl_User)
    Private _tbl_User1 As EntityRef(Of tbl_User)
    Private _tbl_Journal As EntityRef(Of tbl_Journal)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The child sets are wired to the attach and detach callbacks, so adding or removing a child
    ''' keeps its back reference correct without further calls.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_JournalDiagnosisLocations = New EntitySet(Of tbl_JournalDiagnosisLocation)(AddressOf Me.attach_tbl_JournalDiagnosisLocations, AddressOf Me.detach_tbl_JournalDiagnosisLocations)
        Me._tbl_JournalMedicines = New EntitySet(Of tbl_JournalMedicine)(AddressOf Me.attach_tbl_JournalMedicines, AddressOf Me.detach_tbl_JournalMedicines)
        Me._tbl_User = CType(Nothing, EntityRef(Of tbl_User))
        Me._tbl_User1 = CType(Nothing, EntityRef(Of tbl_User))
        Me._tbl_Journal = CType(Nothing, EntityRef(Of tbl_Journal))
    End Sub

    ''' <summary>
    ''' The identity is generated by the database, and AutoSync.OnInsert copies it into col_ID after
    ''' the insert. Before that it is 0, which the Set*Selection methods use to tell saved child
    ''' rows from new ones.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Once tbl_Journal is loaded or assigned, changing the raw key throws
    ''' ForeignKeyReferenceAlreadyHasValueException, so the association and the key cannot disagree;
    ''' change the journal through tbl_Journal instead.
    ''' </summary>
    <Column(Storage:="_col_JournalID", DbType:="Int NOT NULL")>
    Public Property col_JournalID() As Integer
        Get
            Return Me._col_JournalID
        End Get
        Set(value As Integer)
            If ((Me._col_JournalID = value) = False) Then
                If Me._tbl_Journal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalID = value
                Me.SendPropertyChanged("col_JournalID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Guarded by the tbl_User1 reference in the same way; OnSaving changes it through that
    ''' association.
    ''' </summary>
    <Column(Storage:="_col_ResponsibleUserID", DbType:="Int NOT NULL")>
    Public Property col_ResponsibleUserID() As Integer
        Get
            Return Me._col_ResponsibleUserID
        End Get
        Set(value As Integer)
            If ((Me._col_ResponsibleUserID = value) = False) Then
                If Me._tbl_User1.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ResponsibleUserID = value
                Me.SendPropertyChanged("col_ResponsibleUserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Guarded by the tbl_User reference. OnSaving writes it directly only while it is still 0.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int NOT NULL")>
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(value As Integer)
            If ((Me._col_UserID = value) = False) Then
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Code", DbType:="NVarChar(50)")>
    Public Property col_Code() As String
        Get
            Return Me._col_Code
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Code, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Code = value
                Me.SendPropertyChanged("col_Code")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Date", DbType:="DateTime NOT NULL")>
    Public Property col_Date() As Date
        Get
            Return Me._col_Date
        End Get
        Set(value As Date)
            If ((Me._col_Date = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DepartmentID", DbType:="Int NOT NULL")>
    Public Property col_DepartmentID() As Integer
        Get
            Return Me._col_DepartmentID
        End Get
        Set(value As Integer)
            If ((Me._col_DepartmentID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_OrganLocation", DbType:="NVarChar(70)")>
    Public Property col_OrganLocation() As String
        Get
            Return Me._col_OrganLocation
        End Get
        Set(value As String)
            If (String.Equals(Me._col_OrganLocation, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_OrganLocation = value
                Me.SendPropertyChanged("col_OrganLocation")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")>
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(value As Date)
            If ((Me._col_RDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mapped as a non-null column; on "dk" installations OnSaving may fill it from col_Comment.
    ''' </summary>
    <Column(Storage:="_col_SkilledDiagnosis", DbType:="NVarChar(1000) NOT NULL", CanBeNull:=False)>
    Public Property col_SkilledDiagnosis() As String
        Get
            Return Me._col_SkilledDiagnosis
        End Get
        Set(value As String)
            If (String.Equals(Me._col_SkilledDiagnosis, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SkilledDiagnosis = value
                Me.SendPropertyChanged("col_SkilledDiagnosis")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable setters compare with Equals, so Nothing to Nothing counts as no change and raises
    ''' no events.
    ''' </summary>
    <Column(Storage:="_col_SentSDB", DbType:="DateTime")>
    Public Property col_SentSDB() As Nullable(Of Date)
        Get
            Return Me._col_SentSDB
        End Get
        Set(value As Nullable(Of Date))
            If (Me._col_SentSDB.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SentSDB = value
                Me.SendPropertyChanged("col_SentSDB")
            End If
        End Set
    End Property

    <Column(Storage:="_col_TreatmentCode", DbType:="NVarChar(10)")>
    Public Property col_TreatmentCode() As String
        Get
            Return Me._col_TreatmentCode
        End Get
        Set(value As String)
            If (String.Equals(Me._col_TreatmentCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TreatmentCode = value
                Me.SendPropertyChanged("col_TreatmentCode")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Batch", DbType:="Bit")>
    Public Property col_Batch() As Nullable(Of Boolean)
        Get
            Return Me._col_Batch
        End Get
        Set(value As Nullable(Of Boolean))
            If (Me._col_Batch.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Batch = value
                Me.SendPropertyChanged("col_Batch")
            End If
        End Set
    End Property

    <Column(Storage:="_col_GUID", DbType:="UniqueIdentifier")>
    Public Property col_GUID() As Nullable(Of Guid)
        Get
            Return Me._col_GUID
        End Get
        Set(value As Nullable(Of Guid))
            If (Me._col_GUID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_GUID = value
                Me.SendPropertyChanged("col_GUID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PyramidionRegID", DbType:="Int")>
    Public Property col_PyramidionRegID() As Nullable(Of Integer)
        Get
            Return Me._col_PyramidionRegID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_PyramidionRegID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PyramidionRegID = value
                Me.SendPropertyChanged("col_PyramidionRegID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ReportingDate", DbType:="DateTime")>
    Public Property col_ReportingDate() As Nullable(Of Date)
        Get
            Return Me._col_ReportingDate
        End Get
        Set(value As Nullable(Of Date))
            If (Me._col_ReportingDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ReportingDate = value
                Me.SendPropertyChanged("col_ReportingDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assign replaces the whole contents of the set, running detach for removed rows and attach
    ''' for added ones.
    ''' </summary>
    <Association(Name:="tbl_JournalDiagnosi_tbl_JournalDiagnosisLocation", Storage:="_tbl_JournalDiagnosisLocations", ThisKey:="col_ID", OtherKey:="col_JournalDiagnosisID")>
    Public Property tbl_JournalDiagnosisLocations() As EntitySet(Of tbl_JournalDiagnosisLocation)
        Get
            Return Me._tbl_JournalDiagnosisLocations
        End Get
        Set(value As EntitySet(Of tbl_JournalDiagnosisLocation))
            Me._tbl_JournalDiagnosisLocations.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_JournalDiagnosi_tbl_JournalMedicine", Storage:="_tbl_JournalMedicines", ThisKey:="col_ID", OtherKey:="col_JournalDiagnosisID")>
    Public Property tbl_JournalMedicines() As EntitySet(Of tbl_JournalMedicine)
        Get
            Return Me._tbl_JournalMedicines
        End Get
        Set(value As EntitySet(Of tbl_JournalMedicine))
            Me._tbl_JournalMedicines.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Updates both ends and the key together: the diagnosis leaves the old user's
    ''' tbl_JournalDiagnosis collection, joins the new one, and _col_UserID is written directly,
    ''' bypassing the guarded setter. Assigning Nothing resets the key to 0. The check on
    ''' HasLoadedOrAssignedValue lets the first assignment go through even when the value is equal.
    ''' </summary>
    <Association(Name:="tbl_User_tbl_JournalDiagnosi", Storage:="_tbl_User", ThisKey:="col_UserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_JournalDiagnosis.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_JournalDiagnosis.Add(Me)
                    Me._col_UserID = value.col_ID
                Else
                    Me._col_UserID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same pattern as tbl_User, but uses the user's tbl_JournalDiagnosis1 collection
    ''' and col_ResponsibleUserID, so the two links to tbl_User stay separate.
    ''' </summary>
    <Association(Name:="tbl_User_tbl_JournalDiagnosi1", Storage:="_tbl_User1", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User1() As tbl_User
        Get
            Return Me._tbl_User1.Entity
        End Get
        Set(value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User1.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_User1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_User1.Entity = Nothing
                    previousValue.tbl_JournalDiagnosis1.Remove(Me)
                End If
                Me._tbl_User1.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_JournalDiagnosis1.Add(Me)
                    Me._col_ResponsibleUserID = value.col_ID
                Else
                    Me._col_ResponsibleUserID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_User1")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same pattern for the parent journal, keeping the journal's tbl_JournalDiagnosis
    ''' collection and col_JournalID in step with the reference.
    ''' </summary>
    <Association(Name:="tbl_Journal_tbl_JournalDiagnosi", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Journal() As tbl_Journal
        Get
            Return Me._tbl_Journal.Entity
        End Get
        Set(value As tbl_Journal)
            Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Journal.Entity = Nothing
                    previousValue.tbl_JournalDiagnosis.Remove(Me)
                End If
                Me._tbl_Journal.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_JournalDiagnosis.Add(Me)
                    Me._col_JournalID = value.col_ID
                Else
                    Me._col_JournalID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Journal")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raises the event only when a handler is attached, always passing the shared empty-name
    ''' arguments.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent) Is Nothing) = False Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Creates new arguments on each call carrying the changed property's name, and does nothing
    ''' when no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent) Is Nothing) = False Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Called by the EntitySet when a location row is added. It announces a change on this entity
    ''' and points the child back here.
    ''' </summary>
    Private Sub attach_tbl_JournalDiagnosisLocations(ByVal entity As tbl_JournalDiagnosisLocation)
        Me.SendPropertyChanging()
        entity.tbl_JournalDiagnosi = Me
    End Sub

    ''' <summary>
    ''' Called by the EntitySet when a location row is removed. It clears the child's link to this
    ''' diagnosis.
    ''' </summary>
    Private Sub detach_tbl_JournalDiagnosisLocations(ByVal entity As tbl_JournalDiagnosisLocation)
        Me.SendPropertyChanging()
        entity.tbl_JournalDiagnosi = Nothing
    End Sub

    ''' <summary>
    ''' Applies the same attach logic for medicine rows.
    ''' </summary>
    Private Sub attach_tbl_JournalMedicines(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_JournalDiagnosi = Me
    End Sub

    ''' <summary>
    ''' Applies the same detach logic for medicine rows.
    ''' </summary>
    Private Sub detach_tbl_JournalMedicines(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_JournalDiagnosi = Nothing
    End Sub
#End Region

End Class
