' Keeps a minimum procurable quantity, expressed in a chosen derived unit, in step with the stored
' col_MinProcurableQuantity column. Setting Measure or MinProcurableQuantity converts the pair
' into the column with ConvertToSKU, and LoadDefaults rebuilds the pair from the column. Saving a
' preferred supplier copies its price and quantity into the inventory unit's price journal.
Option Explicit On

Partial Public Class tbl_InventoryItemSupplier

  Inherits EntityBase

  Public Overrides Function GetID() As Integer
    Return col_ID
  End Function
  Private m_Measure As tbl_MetricSystemDerivedUnit
  Public Property Measure() As tbl_MetricSystemDerivedUnit
    Get
      Return Me.m_Measure
    End Get
    Set(value As tbl_MetricSystemDerivedUnit)
      Me.m_Measure = value
      ' The conversion runs only when the inventory unit, measure and quantity are all set, so
      ' clearing the quantity to Nothing leaves the stored column at its last value.
      If Me.tbl_InventoryUnit IsNot Nothing AndAlso _
         Me.m_Measure IsNot Nothing AndAlso _
         Me.m_MinProcurableQuantity.HasValue Then

        Me.col_MinProcurableQuantity =
            Me.tbl_InventoryUnit.tbl_MetricSystemUnit.ConvertToSKU(Me.m_MinProcurableQuantity.Value, Me.m_Measure)

      End If
    End Set
  End Property
  Private m_MinProcurableQuantity As Decimal?
  Public Property MinProcurableQuantity() As Decimal?
    Get
      Return Me.m_MinProcurableQuantity
    End Get
    Set(value As Decimal?)
      Me.m_MinProcurableQuantity = value
      If Me.tbl_InventoryUnit IsNot Nothing AndAlso _
         Me.m_Measure IsNot Nothing AndAlso _
         Me.m_MinProcurableQuantity.HasValue Then

        Me.col_MinProcurableQuantity = _
            Me.tbl_InventoryUnit.tbl_MetricSystemUnit.ConvertToSKU(Me.m_MinProcurableQuantity.Value, Me.m_Measure)

      End If
    End Set
  End Property
  ''' <summary>
  ''' tbl_InventoryUnit must be set before this call. Writing the backing fields directly skips the
  ''' setters, so loading never writes back to the column.
  ''' </summary>
  Public Sub LoadDefaults()

    If Me.col_MinProcurableQuantity.HasValue Then
      Me.m_Measure =
        Me.tbl_InventoryUnit.tbl_MetricSystemUnit.GetDefaultDerivedUnit(Me.col_MinProcurableQuantity.Value)
      Me.m_MinProcurableQuantity =
        Me.tbl_InventoryUnit.tbl_MetricSystemUnit.ConvertToDerivedUnitValue(Me.col_MinProcurableQuantity.Value,
                                                                            Me.m_Measure)
    Else
      ' With no stored quantity, the default unit is picked as for a value of 1.
      Me.m_Measure = Me.tbl_InventoryUnit.tbl_MetricSystemUnit.GetDefaultDerivedUnit(1)
      Me.m_MinProcurableQuantity = Nothing
    End If

  End Sub
  Public Overrides Sub OnSaving(changeAction As System.Data.Linq.ChangeAction)
    MyBase.OnSaving(changeAction)
    Select Case changeAction
      Case System.Data.Linq.ChangeAction.Insert, System.Data.Linq.ChangeAction.Update
        If Me.col_PreferredSupplier Then
          ' A missing inventory unit or price journal skips the journal update without error.
          If Me.tbl_InventoryUnit Is Nothing Then Return
          If Me.tbl_InventoryUnit.tbl_PriceJournal Is Nothing Then Return

          With Me.tbl_InventoryUnit.tbl_PriceJournal
            .col_Udate = Now
            .col_PurchasingPricePerUnit = Me.col_PurchasingPrice
            .col_PurchasingQuantity = Me.col_MinProcurableQuantity
            ' An empty quantity counts as 1, so a price of 2.50 gives 2.50, and a quantity of 4
            ' gives 10.00.
            .col_PurchasingPrice = Me.col_PurchasingPrice * If(Me.col_MinProcurableQuantity, 1)
          End With
        End If
    End Select
  End Sub
End Class
