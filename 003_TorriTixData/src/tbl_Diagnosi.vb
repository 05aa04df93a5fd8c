' Maps one row of dbo.tbl_Diagnosis for LINQ to SQL, with one property per column and no
' associations to other tables. Every setter compares the new value with the stored one. Only when
' they differ does it raise PropertyChanging, write the field and raise PropertyChanged with the
' column property's name. Synonyms carries no mapping attribute, so the data context neither loads
' nor saves it. It starts as an empty list from the constructor and holds only what code adds to
' it.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Utility
Imports Torritix.Security
Imports System.Workflow.Activities
Imports System.Workflow.Activities.Rules
Imports System.Transactions

<Table([Name]:="dbo.tbl_Diagnosis")> _
Public Class tbl_Diagnosi
    Inherits Torritix.Data.EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Database identity; 0 until the row has been inserted and AutoSync has read the generated
    ''' value back.
    ''' </summary>
    Private _col_ID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_Code As String

    ''' <summary>
    ''' Non-nullable Integer for an Int NOT NULL column, so a new row holds 0 here until it is set.
    ''' </summary>
    Private _col_IsTerminal As Integer

    ''' <summary>
    ''' The setter does not check length. The NVarChar(2) limit here, like the other column lengths,
    ''' is applied only by the database when the row is written.
    ''' </summary>
    Private _col_NextLevel As String

    Private _col_PopDiagnosis As String

    Private _col_SkilledDiagnosis As String

    Private _col_SortCode As String

    Private _col_TogetherCode As String

    Private _col_Category As String

    Private _col_Info As String

    ''' <summary>
    ''' Nullable, so an absent date stays Nothing instead of taking the Date default.
    ''' </summary>
    Private _col_RDate As System.Nullable(Of Date)

    Private _col_LastUpdated As System.Nullable(Of Date)

    ''' <summary>
    ''' Returns col_ID, which stays 0 for a row not yet inserted.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    Public Sub New()
        MyBase.New()
        ' Synonyms is created here so callers can add to it at once without a null check.
        Me.Synonyms = New List(Of tbl_DiagnosisSynonym)
    End Sub

    ''' <summary>
    ''' Not a column: this list exists only in memory and is not kept in step with
    ''' tbl_DiagnosisSynonym rows by the data context.
    ''' </summary>
    Public Property Synonyms As List(Of tbl_DiagnosisSynonym)

    ''' <summary>
    ''' IDENTITY key: the database assigns the value, and AutoSync.OnInsert copies it into _col_ID
    ''' after insert.
    ''' </summary>
    <Column([Storage]:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Equal values return early, so reassigning the same ID raises no events and is not
            ' seen as a change.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column([Storage]:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable Equals counts two empty values as equal and an empty value as different
            ' from any number.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the synonym table, Code here is nullable, so Nothing is a valid value.
    ''' </summary>
    <Column([Storage]:="_col_Code", DbType:="NVarChar(50)")> _
    Public Property col_Code() As String
        Get
            Return Me._col_Code
        End Get
        Set(ByVal value As String)
            ' String.Equals with two arguments handles Nothing on either side and compares
            ' ordinally, so a case-only difference counts as a change.
            If (String.Equals(Me._col_Code, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Code = value
                Me.SendPropertyChanged("col_Code")
            End If
        End Set
    End Property

    <Column([Storage]:="_col_IsTerminal", DbType:="Int NOT NULL")> _
    Public Property col_IsTerminal() As Integer
        Get
            Return Me._col_IsTerminal
        End Get
        Set(ByVal value As Integer)
            ' Plain integer comparison; any value is accepted, since the setter puts no range on
            ' it.
            If ((Me._col_IsTerminal = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsTerminal = value
                Me.SendPropertyChanged("col_IsTerminal")
            End If
        End Set
    End Property

    <Column([Storage]:="_col_NextLevel", DbType:="NVarChar(2)")> _
    Public Property col_NextLevel() As String
        Get
            Return Me._col_NextLevel
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_NextLevel, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_NextLevel = value
                Me.SendPropertyChanged("col_NextLevel")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each text column repeats the col_Code pattern and differs only in field, declared length and
    ''' the name passed to SendPropertyChanged.
    ''' </summary>
    <Column([Storage]:="_col_PopDiagnosis", DbType:="NVarChar(200)")> _
    Public Property col_PopDiagnosis() As String
        Get
            Return Me._col_PopDiagnosis
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PopDiagnosis, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PopDiagnosis = value
                Me.SendPropertyChanged("col_PopDiagnosis")
            End If
        End Set
    End Property

    <Column([Storage]:="_col_SkilledDiagnosis", DbType:="NVarChar(200)")> _
    Public Property col_SkilledDiagnosis() As String
        Get
            Return Me._col_SkilledDiagnosis
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SkilledDiagnosis, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SkilledDiagnosis = value
                Me.SendPropertyChanged("col_SkilledDiagnosis")
            End If
        End Set
    End Property

    <Column([Storage]:="_col_SortCode", DbType:="NVarChar(50)")> _
    Public Property col_SortCode() As String
        Get
            Return Me._col_SortCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SortCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SortCode = value
                Me.SendPropertyChanged("col_SortCode")
            End If
        End Set
    End Property

    <Column([Storage]:="_col_TogetherCode", DbType:="NVarChar(50)")> _
    Public Property col_TogetherCode() As String
        Get
            Return Me._col_TogetherCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_TogetherCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TogetherCode = value
                Me.SendPropertyChanged("col_TogetherCode")
            End If
        End Set
    End Property

    <Column([Storage]:="_col_Category", DbType:="NVarChar(50)")> _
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
    ''' NVarChar(MAX) puts no declared length limit on this column.
    ''' </summary>
    <Column([Storage]:="_col_Info", DbType:="NVarChar(MAX)")> _
    Public Property col_Info() As String
        Get
            Return Me._col_Info
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Info, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Info = value
                Me.SendPropertyChanged("col_Info")
            End If
        End Set
    End Property

    <Column([Storage]:="_col_RDate", DbType:="DateTime")> _
    Public Property col_RDate() As System.Nullable(Of Date)
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            ' For Nullable(Of Date), Equals compares the full date and time, so a difference in
            ' the time part alone still counts as a change.
            If (Me._col_RDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Column([Storage]:="_col_LastUpdated", DbType:="DateTime")> _
    Public Property col_LastUpdated() As System.Nullable(Of Date)
        Get
            Return Me._col_LastUpdated
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            ' Same comparison as col_RDate; nothing in this class updates the value by itself when
            ' other columns change.
            If (Me._col_LastUpdated.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LastUpdated = value
                Me.SendPropertyChanged("col_LastUpdated")
            End If
        End Set
    End Property

    ''' <summary>
    ''' LINQ to SQL subscribes to these two events to track changes; the setters raise them around
    ''' each write.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised before the write with the shared empty-named arguments, so a listener sees the old
    ''' value but not which property is changing.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Raised after the write with the property name, so listeners know which column changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Shared by every instance, so PropertyChanging allocates no argument object per call.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

End Class
