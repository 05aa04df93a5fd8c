' Keeps a default stock level per inventory location, held both as stored columns and as editable
' values in a chosen derived unit. LocationPath returns the linked location's path, or an empty
' string when there is none. Setting MinLevel, MaxLevel or Measure stores the value and, only when
' both the inventory unit and a measure are present, converts it through the unit's metric system
' with ConvertToSKU into col_MinLevel or col_MaxLevel. A new measure reconverts both levels.
' LoadDefaults works the other way: it picks a derived unit from col_MinLevel when that is above
' 0, otherwise from col_MaxLevel, and converts both stored levels into it. It needs
' tbl_InventoryUnit to be set.
Partial Class tbl_InventoryUnitLocationDefaultLevel
	Implements System.ComponentModel.INotifyPropertyChanging
	Implements System.ComponentModel.INotifyPropertyChanged

	Public Overrides Function GetID() As Integer
		Return col_ID
	End Function

	Public ReadOnly Property LocationPath As String
		Get
			If Me.tbl_InventoryLocation IsNot Nothing Then
				Return Me.tbl_InventoryLocation.col_LocationPath
			End If
			Return ""
		End Get
	End Property


	Dim m_Measure As tbl_MetricSystemDerivedUnit
	Dim m_MinLevel As Decimal
	Dim m_Maxlevel As Decimal

	Public Property Measure As tbl_MetricSystemDerivedUnit
		Get
			Return m_Measure
		End Get
		Set(value As tbl_MetricSystemDerivedUnit)
			m_Measure = value
			If Me.tbl_InventoryUnit IsNot Nothing AndAlso m_Measure IsNot Nothing Then
				Me.col_MinLevel = Me.tbl_InventoryUnit.tbl_MetricSystemUnit.ConvertToSKU(m_MinLevel, m_Measure)
				Me.col_MaxLevel = Me.tbl_InventoryUnit.tbl_MetricSystemUnit.ConvertToSKU(m_Maxlevel, m_Measure)
			End If
		End Set
	End Property

	Public Property MinLevel As Decimal
		Get
			Return m_MinLevel
		End Get
		Set(value As Decimal)
			m_MinLevel = value
			If Me.tbl_InventoryUnit IsNot Nothing AndAlso m_Measure IsNot Nothing Then
				Me.col_MinLevel = Me.tbl_InventoryUnit.tbl_MetricSystemUnit.ConvertToSKU(m_MinLevel, m_Measure)
			End If
		End Set
	End Property


	Public Property MaxLevel As Decimal
		Get
			Return m_Maxlevel
		End Get
		Set(value As Decimal)
			m_Maxlevel = value
			If Me.tbl_InventoryUnit IsNot Nothing AndAlso m_Measure IsNot Nothing Then
				Me.col_MaxLevel = Me.tbl_InventoryUnit.tbl_MetricSystemUnit.ConvertToSKU(m_Maxlevel, m_Measure)
			End If
		End Set
	End Property

	Public Sub LoadDefaults()
		If Me.col_MinLevel > 0 Then
			m_Measure = Me.tbl_InventoryUnit.tbl_MetricSystemUnit.GetDefaultDerivedUnit(Me.col_MinLevel)
		Else
			m_Measure = Me.tbl_InventoryUnit.tbl_MetricSystemUnit.GetDefaultDerivedUnit(Me.col_MaxLevel)
		End If
		m_MinLevel = Me.tbl_InventoryUnit.tbl_MetricSystemUnit.ConvertToDerivedUnitValue(Me.col_MinLevel, m_Measure)
		m_Maxlevel = Me.tbl_InventoryUnit.tbl_MetricSystemUnit.ConvertToDerivedUnitValue(Me.col_MaxLevel, m_Measure)
	End Sub

End Class
