' Maps one row of dbo.tbl_StandardLetter for LINQ to SQL: a headline, title, regard, remark,
' comment, letter text, an optional font size and an optional type number, keyed by a database
' identity column. Only col_HeadLine and col_Title are mapped as NOT NULL; every other column
' accepts null. Each setter raises PropertyChanging, assigns the field and raises PropertyChanged
' only when the new value differs, so assignments that change nothing raise no events.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel


<Table(Name:="dbo.tbl_StandardLetter")> _
Public Class tbl_StandardLetter
    Implements INotifyPropertyChanging, INotifyPropertyChanged


    ''' <summary>
    ''' This args object is shared by all instances and every property, so PropertyChanging is
    ''' always raised with the same empty-name args.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_UserID As Global.System.Nullable(Of Integer)

    Private _col_Comment As String

    Private _col_FontSize As Global.System.Nullable(Of Integer)

    Private _col_HeadLine As String

    Private _col_Title As String

    Private _col_Regard As String

    Private _col_Remark As String

    Private _col_StandardLetterTypeEnumID As Global.System.Nullable(Of Integer)

    Private _col_LetterText As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' LINQ to SQL leaves this identity column out of the insert. Through AutoSync.OnInsert it
    ''' copies the generated value into col_ID afterwards, so until the insert the key holds
    ''' whatever was set before, 0 by default.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True,
           IsDbGenerated:=True)> _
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

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If Me._col_UserID.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")> _
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing means no font size is stored, and Nullable Equals makes a Nothing-to-Nothing
    ''' assignment a no-op. The setter applies no range to the number.
    ''' </summary>
    <Column(Storage:="_col_FontSize", DbType:="Int")> _
    Public Property col_FontSize() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_FontSize
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If Me._col_FontSize.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._col_FontSize = value
                Me.SendPropertyChanged("col_FontSize")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Headline and title are the only required columns. The setter still accepts Nothing and text
    ''' longer than 50 characters, so meeting those limits depends on what callers pass.
    ''' </summary>
    <Column(Storage:="_col_HeadLine", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_HeadLine() As String
        Get
            Return Me._col_HeadLine
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_HeadLine, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_HeadLine = value
                Me.SendPropertyChanged("col_HeadLine")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Title", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_Title() As String
        Get
            Return Me._col_Title
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Title, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Title = value
                Me.SendPropertyChanged("col_Title")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Regard", DbType:="NVarChar(150)")> _
    Public Property col_Regard() As String
        Get
            Return Me._col_Regard
        End Get
        Set(ByVal value As String)
            ' Regard is optional and its column type limits it to 150 characters; like the other
            ' setters, this one does not trim or validate the text.
            If (String.Equals(Me._col_Regard, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Regard = value
                Me.SendPropertyChanged("col_Regard")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Remark", DbType:="NVarChar(MAX)")> _
    Public Property col_Remark() As String
        Get
            Return Me._col_Remark
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Remark, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Remark = value
                Me.SendPropertyChanged("col_Remark")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value is stored as a plain nullable integer rather than an enum type, so the setter
    ''' accepts any integer and the mapping gives it no range.
    ''' </summary>
    <Column(Storage:="_col_StandardLetterTypeEnumID", DbType:="Int")> _
    Public Property col_StandardLetterTypeEnumID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_StandardLetterTypeEnumID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If Me._col_StandardLetterTypeEnumID.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._col_StandardLetterTypeEnumID = value
                Me.SendPropertyChanged("col_StandardLetterTypeEnumID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LetterText", DbType:="NVarChar(MAX)")> _
    Public Property col_LetterText() As String
        Get
            Return Me._col_LetterText
        End Get
        Set(ByVal value As String)
            ' An empty string and Nothing are distinct here, so switching between them raises both
            ' events and marks the letter text as changed.
            If (String.Equals(Me._col_LetterText, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LetterText = value
                Me.SendPropertyChanged("col_LetterText")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The method is Overridable so a derived class can extend notification. The null check skips
    ''' raising the event when no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Each setter calls this after writing its field and passes its property name as a string
    ''' literal, so renaming a property also requires updating the matching string.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
