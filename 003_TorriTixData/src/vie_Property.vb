' Maps rows of the view dbo.vie_Properties onto objects through LINQ to SQL. Each row carries five
' required texts, four required integers and one optional integer, the last held as Nullable(Of
' Integer). The framework fills the private fields named in each Column attribute when it reads a
' row, and the setters store values only when they change. No column is a primary key, so the rows
' can be read but not written through LINQ to SQL.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


''' <summary>
''' The Table attribute binds this singular class name to the plural view name dbo.vie_Properties.
''' </summary>
<Table(Name:="dbo.vie_Properties")> _
Public Class vie_Property

       Private _col_ControlType As String

       Private _col_ClassName As String

       Private _col_ControlName As String

       Private _col_PropertyName As String

       ''' <summary>
       ''' Every value arrives as text of up to 200 characters, whatever it represents, so a caller
       ''' that needs a number or other type must parse it and handle text that does not parse.
       ''' </summary>
       Private _col_Value As String

       ''' <summary>
       ''' The three screen integers are all NOT NULL, so each row is tied to one specific width,
       ''' height and dpi combination.
       ''' </summary>
       Private _col_ScreenResWidth As Integer

       Private _col_ScreenResHeight As Integer

       Private _col_ScreenDpi As Integer

       Private _col_FormID As Integer

       ''' <summary>
       ''' Nothing when the view returns NULL for the parent; Nullable.Equals counts two empty
       ''' values as equal.
       ''' </summary>
       Private _col_ParentControlID As System.Nullable(Of Integer)

       Public Sub New()
           MyBase.New()
       End Sub

       <Column(Storage:="_col_ControlType", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)> _
       Public Property col_ControlType() As String
           Get
               Return Me._col_ControlType
           End Get
           Set(value As String)
               ' Ordinal, case-sensitive comparison, so "Button" and "button" count as different
               ' and the new casing is stored.
               If (String.Equals(Me._col_ControlType, value) = false) Then
                   Me._col_ControlType = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_ClassName", DbType:="NVarChar(200) NOT NULL", CanBeNull:=false)> _
       Public Property col_ClassName() As String
           Get
               Return Me._col_ClassName
           End Get
           Set(value As String)
               If (String.Equals(Me._col_ClassName, value) = false) Then
                   Me._col_ClassName = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_ControlName", DbType:="NVarChar(200) NOT NULL", CanBeNull:=false)> _
       Public Property col_ControlName() As String
           Get
               Return Me._col_ControlName
           End Get
           Set(value As String)
               If (String.Equals(Me._col_ControlName, value) = false) Then
                   Me._col_ControlName = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_PropertyName", DbType:="NVarChar(200) NOT NULL", CanBeNull:=false)> _
       Public Property col_PropertyName() As String
           Get
               Return Me._col_PropertyName
           End Get
           Set(value As String)
               If (String.Equals(Me._col_PropertyName, value) = false) Then
                   Me._col_PropertyName = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_Value", DbType:="NVarChar(200) NOT NULL", CanBeNull:=false)> _
       Public Property col_Value() As String
           Get
               Return Me._col_Value
           End Get
           Set(value As String)
               If (String.Equals(Me._col_Value, value) = false) Then
                   Me._col_Value = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_ScreenResWidth", DbType:="Int NOT NULL")> _
       Public Property col_ScreenResWidth() As Integer
           Get
               Return Me._col_ScreenResWidth
           End Get
           Set(value As Integer)
               If ((Me._col_ScreenResWidth = value)  _
                           = false) Then
                   Me._col_ScreenResWidth = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_ScreenResHeight", DbType:="Int NOT NULL")> _
       Public Property col_ScreenResHeight() As Integer
           Get
               Return Me._col_ScreenResHeight
           End Get
           Set(value As Integer)
               If ((Me._col_ScreenResHeight = value)  _
                           = false) Then
                   Me._col_ScreenResHeight = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_ScreenDpi", DbType:="Int NOT NULL")> _
       Public Property col_ScreenDpi() As Integer
           Get
               Return Me._col_ScreenDpi
           End Get
           Set(value As Integer)
               If ((Me._col_ScreenDpi = value)  _
                           = false) Then
                   Me._col_ScreenDpi = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_FormID", DbType:="Int NOT NULL")> _
       Public Property col_FormID() As Integer
           Get
               Return Me._col_FormID
           End Get
           Set(value As Integer)
               ' A required integer with no key flag, so it groups rows only for callers that
               ' filter on it; LINQ to SQL does not use it for identity.
               If ((Me._col_FormID = value)  _
                           = false) Then
                   Me._col_FormID = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_ParentControlID", DbType:="Int")> _
       Public Property col_ParentControlID() As System.Nullable(Of Integer)
           Get
               Return Me._col_ParentControlID
           End Get
           Set(value As System.Nullable(Of Integer))
               If (Me._col_ParentControlID.Equals(value) = false) Then
                   Me._col_ParentControlID = value
               End If
           End Set
       End Property
End Class
