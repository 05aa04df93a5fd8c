' Computes the fee, medicine and equipment prices of a lab analysis from its linked price journal
' row, a per-account percentage adjustment stored on this row, and a quantity. Reading a price
' property with no cached value runs CalculatePrice, which gathers the journal price, adjustment
' and count through the helper functions and writes the result back through the same property.
' Later reads then return the cached value. The original-price properties expose the raw journal
' values with zero shown as Nothing, while the new-price properties expose the computed prices
' with Nothing shown as zero.
Imports Torritix.Common

Partial Public Class tbl_LabAnalysi
Inherits EntityBase

    ' cenova kalkulace
    Private m_IsCalculating As Boolean = False
    ''' <summary>
    ''' Selects which journal price column, adjustment column and cached price a helper works on.
    ''' Every Select Case over it throws TorriTixException for any value other than these three.
    ''' </summary>
    Private Enum PriceJournalAccount
        Fee = 0
        Medicine = 1
        Equipment = 2
    End Enum

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Overrides Function ToString() As String
        Return col_AnalysisName
    End Function

    ''' <summary>
    ''' The getter computes on demand. If no value is cached and a journal row is linked,
    ''' CalculatePrice stores the result through the setter, so the following return sees it. Only
    ''' the setter changes the cache, so later changes to the journal or adjustment show up only
    ''' after the cache is set to Nothing.
    ''' </summary>
    Public Property PriceFee() As Decimal?
        Get
            If m_PriceFee.HasValue Then
                Return m_PriceFee
            Else
                If Me.tbl_PriceJournal IsNot Nothing Then
                    ' If a calculation is already running, CalculatePrice does nothing and this
                    ' read returns Nothing.
                    CalculatePrice(PriceJournalAccount.Fee)
                    Return m_PriceFee
                Else
                    Return Nothing
                End If
            End If
        End Get
        Set(ByVal value As Decimal?)
            ' Nullable Equals treats two Nothing values as equal. Assigning Nothing clears the
            ' cache, so the next read recalculates.
            If Not (m_PriceFee.Equals(value)) Then
                m_PriceFee = value
            End If
        End Set
    End Property
    Private m_PriceFee As Decimal?

    ''' <summary>
    ''' Same lazy compute-and-cache pattern as PriceFee, using the medicine columns.
    ''' </summary>
    Public Property PriceMedicine() As Decimal?
        Get
            If m_PriceMedicine.HasValue Then
                Return m_PriceMedicine
            Else
                If Me.tbl_PriceJournal IsNot Nothing Then
                    CalculatePrice(PriceJournalAccount.Medicine)
                    Return m_PriceMedicine
                Else
                    Return Nothing
                End If
            End If
        End Get
        Set(ByVal value As Decimal?)
            If Not (m_PriceMedicine.Equals(value)) Then
                m_PriceMedicine = value
            End If
        End Set
    End Property
    Private m_PriceMedicine As Decimal?

    ''' <summary>
    ''' Same lazy compute-and-cache pattern as PriceFee, using the equipment columns.
    ''' </summary>
    Public Property PriceEquipment() As Decimal?
        Get
            If m_PriceEquipment.HasValue Then
                Return m_PriceEquipment
            Else
                If Me.tbl_PriceJournal IsNot Nothing Then
                    CalculatePrice(PriceJournalAccount.Equipment)
                    Return m_PriceEquipment
                Else
                    Return Nothing
                End If
            End If
        End Get
        Set(ByVal value As Decimal?)
            If Not (m_PriceEquipment.Equals(value)) Then
                m_PriceEquipment = value
            End If
        End Set
    End Property
    Private m_PriceEquipment As Decimal?

    ' original prices
    ''' <summary>
    ''' Original price
    ''' </summary>
    Public ReadOnly Property OriginalPriceFee() As Decimal?
        Get
            Dim originalPrice As Decimal = GetOriginalPrice(PriceJournalAccount.Fee)
            ' GetOriginalPrice returns 0 for a missing journal row, a missing column value and a
            ' genuine zero price alike, so all three come out as Nothing.
            If (originalPrice = 0) Then
                Return Nothing
            Else
                Return originalPrice
            End If
        End Get
    End Property

    Public ReadOnly Property OriginalPriceMedicine() As Decimal?
        Get
            Dim originalPrice As Decimal = GetOriginalPrice(PriceJournalAccount.Medicine)
            If (originalPrice = 0) Then
                Return Nothing
            Else
                Return originalPrice
            End If
        End Get
    End Property

    Public ReadOnly Property OriginalPriceEquipment() As Decimal?
        Get
            Dim originalPrice As Decimal = GetOriginalPrice(PriceJournalAccount.Equipment)
            If (originalPrice = 0) Then
                Return Nothing
            Else
                Return originalPrice
            End If
        End Get
    End Property

    ''' <summary>
    ''' Reading this may trigger the lazy calculation through PriceFee. An uncomputable price, such
    ''' as one with no journal row, yields 0.
    ''' </summary>
    Public ReadOnly Property NewPriceFee() As Decimal
        Get
            Return GetNewPrice(PriceJournalAccount.Fee)
        End Get
    End Property

    Public ReadOnly Property NewPriceMedicine() As Decimal
        Get
            Return GetNewPrice(PriceJournalAccount.Medicine)
        End Get
    End Property

    Public ReadOnly Property NewPriceEquipment() As Decimal
        Get
            Return GetNewPrice(PriceJournalAccount.Equipment)
        End Get
    End Property

    ''' <summary>
    ''' Matches GetNumber: a missing count means a quantity of one, not zero.
    ''' </summary>
    Public ReadOnly Property Number() As Decimal
        Get
            If col_Number.HasValue Then
                Return col_Number.Value
            Else
                Return 1
            End If
        End Get
    End Property

    Private Sub CalculatePrice(ByVal pAccount As PriceJournalAccount)
        ' Guards against re-entry while a calculation is in progress. The Finally block resets the
        ' flag even when an exception escapes, so a failed calculation does not block later ones.
        If Not (m_IsCalculating) Then
            Try
                m_IsCalculating = True
                ' muzeme provest 
                Dim originalPrice As Decimal = GetOriginalPrice(pAccount)
                Dim number As Decimal = GetNumber()
                Dim adjustment As Decimal = GetAdjustment(pAccount)
                Dim finalPrice As Decimal = 0
                ' The adjustment is a percentage taken off the journal price. For example, price
                ' 200, adjustment 15 and number 3 give 200 - 200*15/100 = 170, then 170*3 = 510.
                ' An adjustment of -10 would give 220 per unit instead.
                If (adjustment = 0) Then
                    finalPrice = originalPrice
                Else
                    finalPrice = originalPrice - ((originalPrice * adjustment) / 100)
                End If
                ' Quantity is applied after the adjustment. A number of 0 gives 0, which is still
                ' a value and is cached, unlike the Nothing returned when no journal row exists.
                finalPrice = finalPrice * number
                Select Case pAccount
                    Case PriceJournalAccount.Fee
                        ' Assigning through the property setter fills the cache field that the
                        ' getters check first.
                        Me.PriceFee = finalPrice
                    Case PriceJournalAccount.Medicine
                        Me.PriceMedicine = finalPrice
                    Case PriceJournalAccount.Equipment
                        Me.PriceEquipment = finalPrice
                    Case Else
                        Throw New TorriTixException(String.Format("CalculatePrice is not implemented for account type {0}.", pAccount.ToString))
                End Select
            Catch
                ' Rethrows the exception unchanged; the block exists only so that the Finally
                ' clause runs.
                Throw
            Finally
                m_IsCalculating = False
            End Try
        End If
    End Sub

    Private Function GetOriginalPrice(ByVal pAccount As PriceJournalAccount) As Decimal
        ' originalni sazba
        Dim priceJournal As tbl_PriceJournal = Me.tbl_PriceJournal
        ' A missing journal row, or a missing column value, counts as a price of 0.
        If (priceJournal IsNot Nothing) Then
            Select Case pAccount
                Case PriceJournalAccount.Fee
                    If (priceJournal.col_PriceFee.HasValue) Then
                        Return priceJournal.col_PriceFee.Value
                    Else
                        Return 0
                    End If
                Case PriceJournalAccount.Medicine
                    If (priceJournal.col_PriceMedicine.HasValue) Then
                        Return priceJournal.col_PriceMedicine.Value
                    Else
                        Return 0
                    End If
                Case PriceJournalAccount.Equipment
                    If (priceJournal.col_PriceEquipment.HasValue) Then
                        Return priceJournal.col_PriceEquipment.Value
                    Else
                        Return 0
                    End If
                Case Else
                    Throw New TorriTixException(String.Format("GetOriginalPrice is not implemented for account type {0}.", pAccount.ToString))
            End Select
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' The adjustment comes from this row's own columns, not from the journal. A missing value
    ''' means 0, which CalculatePrice treats as "use the original price".
    ''' </summary>
    Private Function GetAdjustment(ByVal pAccount As PriceJournalAccount) As Decimal
        ' uprava sazby
        Select Case pAccount
            Case PriceJournalAccount.Fee
                If col_PriceAdjustFee.HasValue Then
                    Return col_PriceAdjustFee.Value
                Else
                    Return 0
                End If
            Case PriceJournalAccount.Medicine
                If col_PriceAdjustMedicine.HasValue Then
                    Return col_PriceAdjustMedicine.Value
                Else
                    Return 0
                End If
            Case PriceJournalAccount.Equipment
                If col_PriceAdjustEquipment.HasValue Then
                    Return col_PriceAdjustEquipment.Value
                Else
                    Return 0
                End If
            Case Else
                Throw New TorriTixException(String.Format("GetAdjustment is not implemented for account type {0}.", pAccount.ToString))
        End Select
    End Function

    ''' <summary>
    ''' Goes through the public properties rather than the fields, so a missing cached price is
    ''' calculated here first when a journal row is linked.
    ''' </summary>
    Private Function GetNewPrice(ByVal pAccount As PriceJournalAccount) As Decimal
        ' novy sazba po uprave
        Select Case pAccount
            Case PriceJournalAccount.Fee
                If Me.PriceFee.HasValue Then
                    Return Me.PriceFee.Value
                Else
                    Return 0
                End If
            Case PriceJournalAccount.Medicine
                If Me.PriceMedicine.HasValue Then
                    Return Me.PriceMedicine.Value
                Else
                    Return 0
                End If
            Case PriceJournalAccount.Equipment
                If Me.PriceEquipment.HasValue Then
                    Return Me.PriceEquipment.Value
                Else
                    Return 0
                End If
            Case Else
                Throw New TorriTixException(String.Format("GetOriginalPrice is not implemented for account type {0}.", pAccount.ToString))
        End Select
    End Function

    ''' <summary>
    ''' Used only by CalculatePrice. A missing count defaults to one, so an unset quantity leaves
    ''' the adjusted price unchanged.
    ''' </summary>
    Private Function GetNumber() As Decimal
        If Me.col_Number.HasValue Then
            Return Me.col_Number.Value
        Else
            Return 1
        End If
    End Function

End Class
