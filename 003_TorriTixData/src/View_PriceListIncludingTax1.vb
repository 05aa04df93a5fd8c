' Maps rows of the view dbo.View_PriceListIncludingTax. The class name ends in 1, but the
' TableAttribute, not the class name, selects the view. LINQ to SQL reads rows into the Storage
' fields, and no primary key is mapped, so the class is used for queries.
Imports System.Data.Linq.Mapping

<global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.View_PriceListIncludingTax")>  _
Public Class View_PriceListIncludingTax1
	
	Private _Type As Integer
	
	Private _Id As Integer
	
	Private _Text As String
	
	Private _PriceIncludingTax As System.Nullable(Of Decimal)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Type is a Visual Basic keyword, hence the brackets in the property declaration. LINQ to SQL
	''' takes the column name from the property name.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Type", DbType:="Int NOT NULL")>  _
	Public Property [Type]() As Integer
		Get
			Return Me._Type
		End Get
		Set
			If ((Me._Type = value)  _
						= false) Then
				Me._Type = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="Int NOT NULL")>  _
	Public Property Id() As Integer
		Get
			Return Me._Id
		End Get
		Set
			If ((Me._Id = value)  _
						= false) Then
				Me._Id = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Text", DbType:="NVarChar(250) NOT NULL", CanBeNull:=false)>  _
	Public Property Text() As String
		Get
			Return Me._Text
		End Get
		Set
			If (String.Equals(Me._Text, value) = false) Then
				Me._Text = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' A NULL price arrives as Nothing. Decimal equality ignores scale, so assigning 12.50 over a
	''' stored 12.5 is skipped and the stored scale is kept.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PriceIncludingTax", DbType:="Money")>  _
	Public Property PriceIncludingTax() As System.Nullable(Of Decimal)
		Get
			Return Me._PriceIncludingTax
		End Get
		Set
			If (Me._PriceIncludingTax.Equals(value) = false) Then
				Me._PriceIncludingTax = value
			End If
		End Set
	End Property
	
End Class
