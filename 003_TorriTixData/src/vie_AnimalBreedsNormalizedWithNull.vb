' Maps rows of the view dbo.vie_AnimalBreedsNormalizedWithNulls to objects through LINQ to SQL,
' with one property per column, each backed by a private field that the framework fills directly.
' Setters assign only when the value changes. With no primary key column, LINQ to SQL treats the
' objects as read-only.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


''' <summary>
''' The Table attribute decides which view is queried, so the singular class name need not match the
''' plural view name.
''' </summary>
<Table(Name:="dbo.vie_AnimalBreedsNormalizedWithNulls")> _
Public Class vie_AnimalBreedsNormalizedWithNull

       Private _col_refID As Integer

       Private _col_LanguageCode As String

       Private _col_Breed As String

       Public Sub New()
           MyBase.New()
       End Sub

       <Column(Storage:="_col_refID", DbType:="Int NOT NULL")> _
       Public Property col_refID() As Integer
           Get
               Return Me._col_refID
           End Get
           Set(value As Integer)
               If ((Me._col_refID = value)  _
                           = false) Then
                   Me._col_refID = value
               End If
           End Set
       End Property

       ''' <summary>
       ''' All three columns are declared NOT NULL, so a language code and a breed text are expected
       ''' on every row, although nothing here checks for them.
       ''' </summary>
       <Column(Storage:="_col_LanguageCode", DbType:="NVarChar(5) NOT NULL", CanBeNull:=false)> _
       Public Property col_LanguageCode() As String
           Get
               Return Me._col_LanguageCode
           End Get
           Set(value As String)
               If (String.Equals(Me._col_LanguageCode, value) = false) Then
                   Me._col_LanguageCode = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_Breed", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)> _
       Public Property col_Breed() As String
           Get
               Return Me._col_Breed
           End Get
           Set(value As String)
               If (String.Equals(Me._col_Breed, value) = false) Then
                   Me._col_Breed = value
               End If
           End Set
       End Property
End Class
