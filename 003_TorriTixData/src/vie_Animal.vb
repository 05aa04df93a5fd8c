' Maps each row of the database view dbo.vie_Animal onto an object through LINQ to SQL attributes.
' The Table attribute binds the class to the view, and each Column attribute binds a public
' property to a column and names the private field that the framework fills directly when it reads
' a query result. Every setter writes its field only when the new value differs, and it raises no
' change events. No column is marked as a primary key, so LINQ to SQL can query these objects but
' cannot insert, update or delete them.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.vie_Animal")> _
Public Class vie_Animal

       Private _col_ID As Integer

       Private _col_Name As String

       Private _col_InactivatedText As String

       Private _col_Species As String

       Private _LanguageCodeInactive As String

       Private _LanguageCodeSpecies As String

       Private _col_Breed As String

       ''' <summary>
       ''' LINQ to SQL creates instances through this parameterless constructor; every field holds
       ''' Nothing or zero until a row's values are copied in.
       ''' </summary>
       Public Sub New()
           MyBase.New()
       End Sub

       <Column(Storage:="_col_ID", DbType:="Int NOT NULL")> _
       Public Property col_ID() As Integer
           Get
               Return Me._col_ID
           End Get
           Set(value As Integer)
               If ((Me._col_ID = value)  _
                           = false) Then
                   Me._col_ID = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_Name", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)> _
       Public Property col_Name() As String
           Get
               Return Me._col_Name
           End Get
           Set(value As String)
               ' The shared String.Equals is ordinal and case-sensitive and accepts Nothing on
               ' either side, so "Rex" replacing "rex" is stored, while Nothing replacing Nothing
               ' is skipped.
               If (String.Equals(Me._col_Name, value) = false) Then
                   Me._col_Name = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_InactivatedText", DbType:="NVarChar(50)")> _
       Public Property col_InactivatedText() As String
           Get
               Return Me._col_InactivatedText
           End Get
           Set(value As String)
               If (String.Equals(Me._col_InactivatedText, value) = false) Then
                   Me._col_InactivatedText = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_Species", DbType:="NVarChar(50)")> _
       Public Property col_Species() As String
           Get
               Return Me._col_Species
           End Get
           Set(value As String)
               If (String.Equals(Me._col_Species, value) = false) Then
                   Me._col_Species = value
               End If
           End Set
       End Property

       ''' <summary>
       ''' The column type limits this value to five characters; the setter checks no length.
       ''' </summary>
       <Column(Storage:="_LanguageCodeInactive", DbType:="NVarChar(5)")> _
       Public Property LanguageCodeInactive() As String
           Get
               Return Me._LanguageCodeInactive
           End Get
           Set(value As String)
               If (String.Equals(Me._LanguageCodeInactive, value) = false) Then
                   Me._LanguageCodeInactive = value
               End If
           End Set
       End Property

       <Column(Storage:="_LanguageCodeSpecies", DbType:="NVarChar(5)")> _
       Public Property LanguageCodeSpecies() As String
           Get
               Return Me._LanguageCodeSpecies
           End Get
           Set(value As String)
               If (String.Equals(Me._LanguageCodeSpecies, value) = false) Then
                   Me._LanguageCodeSpecies = value
               End If
           End Set
       End Property

       ''' <summary>
       ''' Unlike col_Species, this column is declared NOT NULL with CanBeNull false, yet the setter
       ''' still accepts Nothing.
       ''' </summary>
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
