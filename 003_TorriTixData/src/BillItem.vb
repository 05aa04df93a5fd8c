''' <summary>
''' One invoice line item. The constructors store amounts as given and check no relation between
''' quantity, unit price and amounts.
''' </summary>
Public Class BillItem
    Public Property BillSubIds As String
    Public Property BillSubId As Integer
    Public Property Checked As Boolean
    Public Property DiscountPercent As Decimal
    Public Property BillItemDate As Date
    Public Property Text As String
    Public Property Quantity As Decimal
    Public Property UncreditedQuantity As Decimal
    Public Property OriginalUncreditedQuantity As Decimal
    Public Property AmountIncludingVAT As Decimal

    Public Property OriginalAmountIncludingVAT As Decimal
    Private _AdditionalInfo As String
    ''' <summary>
    ''' Read-only: only the constructors set it.
    ''' </summary>
    Public ReadOnly Property AdditionalInfo As String
        Get
            Return _AdditionalInfo
        End Get
    End Property

    Public Property AmountExcludingVAT As Decimal
    Public Property UnitPrice As Decimal?


    Public Property VAT As Decimal


    ''' <summary>
    ''' The original amount minus the amount covered by receivables
    ''' </summary>
    Public Property AmountExcludingReceivables As Decimal

    Public Property BillItemAccounts As List(Of BillItemAccount)
    Public Property BillItemPaymentAccount As String

    Public Property IsPaymentItemRemovable As Boolean

    Public Property AccountUserID As Integer


    Public Property RefID As Integer? 'Looked for JournalID and VisitID

    Public Property CollectionTypeID As Integer? 'Looked for JournalID and VisitID
    Public Property JournalOrVisitID As Integer? 'JournalID or VisitID. Fetched using CollectionTypeID and RefID

    Public Property PriceCode As String

    Public Property IsInsurancePayment As Boolean

    ''' <summary>
    ''' Represents the discount in Kr as an extra field in settlements
    ''' </summary>
    Public Property DiscountInKr As Decimal?

    Public Property MacroName As String

    ''' <summary>
    ''' Konstruktor till vanliga fakturaposter
    ''' </summary>
    ''' <param name="pID">IdentityID PK</param>
    ''' <param name="pDate">Datum på posten</param>
    ''' <param name="pText">Text för posten</param>
    ''' <param name="pQuantity">Antalet, styck, m2 eller liknande</param>
    ''' <param name="pAmountIncludingVAT">Belopp inkl moms</param>
    ''' <param name="pAmountExcludingVAT">Belopp exkl moms</param>
    ''' <param name="pUncreditedQuantity">Ej krediterat antal av posten</param>
    ''' <param name="pAdditionalInfo">T.ex. styrkor</param>
    ''' <param name="pUnitPrice">Antal/Á-pris</param>
    Public Sub New(ByVal pID As Integer, ByVal pDate As Date, ByVal pText As String, ByVal pQuantity As Decimal, ByVal pAmountIncludingVAT As Decimal,
                   ByVal pAmountExcludingVAT As Decimal, ByVal pAmountExcludingReceivables As Decimal, ByVal pUncreditedQuantity As Decimal, ByVal pBillItemPaymentAccount As String, ByVal pAdditionalInfo As String, ByVal pAccountUserId As Integer, pPriceCode As String, pUnitPrice As Decimal?)

        Me.BillSubId = pID
        Me.BillItemDate = pDate
        Me.Text = pText
        Me.Quantity = pQuantity
        Me.AmountExcludingVAT = pAmountExcludingVAT
        Me.AmountIncludingVAT = pAmountIncludingVAT
        ' VAT is derived, never passed in: 125.00 including and 100.00 excluding gives 25.00.
        ' Later changes to either amount do not update it.
        Me.VAT = pAmountIncludingVAT - pAmountExcludingVAT
        Me.AmountExcludingReceivables = pAmountExcludingReceivables
        ' Started empty so callers can add account splits without a Nothing check. The
        ' parameterless constructor leaves it Nothing.
        Me.BillItemAccounts = New List(Of BillItemAccount)
        Me.BillItemPaymentAccount = pBillItemPaymentAccount
        Me.UncreditedQuantity = pUncreditedQuantity
        ' These snapshots start equal to the current values. Later edits to UncreditedQuantity or
        ' AmountIncludingVAT leave them unchanged, so the two can be compared.
        Me.OriginalUncreditedQuantity = Me.UncreditedQuantity
        Me.OriginalAmountIncludingVAT = Me.AmountIncludingVAT
        _AdditionalInfo = pAdditionalInfo
        AccountUserID = pAccountUserId
        PriceCode = pPriceCode

        Me.UnitPrice = pUnitPrice
    End Sub


    ''' <summary>
    ''' Konstruktor till avbetalningsplaner
    ''' </summary>
    ''' <param name="pDate">Datum på posten</param>
    ''' <param name="pText">Text för posten</param>
    ''' <param name="pQuantity">Antalet, styck, m2 eller liknande</param>
    ''' <param name="pAmountIncludingVAT">Belopp inkl moms</param>
    ''' <param name="pAmountExcludingVAT">Belopp exkl moms</param>
    ''' <param name="pUncreditedQuantity">Ej krediterat antal av posten</param>
    ''' <param name="pAdditionalInfo">T.ex. styrkor</param>
    ''' <param name="pBillSubID">BillSubID fron previously saved bill</param>
    ''' <param name="pIsPaymentItemRemovable">Whether the payment item can be removed. This is needed as it is not possible to view the payments from the DB, and even though we can't remove them, they must be added back.</param>
    ''' <param name="pIsInsurancePayment">Whether the payment item was deducted to cover insurance-funded care</param>
    Public Sub New(ByVal pDate As Date, ByVal pText As String, ByVal pQuantity As Decimal, ByVal pAmountIncludingVAT As Decimal, ByVal pAmountExcludingVAT As Decimal,
                   ByVal pAmountExcludingReceivables As Decimal, ByVal pUncreditedQuantity As Decimal, ByVal pBillItemPaymentAccount As String, ByVal pAdditionalInfo As String,
                   ByVal pBillSubID As Integer, ByVal pIsPaymentItemRemovable As Boolean, ByVal pIsInsurancePayment As Boolean,
                   pUnitPrice As Decimal?)

        ' This constructor never sets AccountUserID, PriceCode, RefID or CollectionTypeID. They
        ' keep 0 or Nothing, and JournalOrVisitID stays Nothing.
        Me.BillItemDate = pDate
        Me.Text = pText
        Me.Quantity = pQuantity
        Me.AmountExcludingVAT = pAmountExcludingVAT
        'Sometimes the added amount is slightly different from that in DB
        'This can occur with insurance draws
        Me.AmountIncludingVAT = pAmountIncludingVAT
        Me.VAT = pAmountIncludingVAT - pAmountExcludingVAT
        Me.AmountExcludingReceivables = pAmountExcludingReceivables
        Me.BillItemAccounts = New List(Of BillItemAccount)
        Me.BillItemPaymentAccount = pBillItemPaymentAccount
        Me.UncreditedQuantity = pUncreditedQuantity
        Me.OriginalUncreditedQuantity = Me.UncreditedQuantity
        Me.OriginalAmountIncludingVAT = Me.AmountIncludingVAT
        Me._AdditionalInfo = pAdditionalInfo
        Me.BillSubId = pBillSubID
        Me.IsPaymentItemRemovable = pIsPaymentItemRemovable
        Me.IsInsurancePayment = pIsInsurancePayment
        Me.UnitPrice = pUnitPrice
    End Sub

    ''' <summary>
    ''' Constructor for items that reference a journal or visit. Besides storing the values, it
    ''' resolves JournalOrVisitID, which may query the database.
    ''' </summary>
    Public Sub New(ByVal pID As Integer, ByVal pDate As Date, ByVal pText As String, ByVal pQuantity As Decimal, ByVal pAmountIncludingVAT As Decimal,
                   ByVal pAmountExcludingVAT As Decimal, ByVal pAmountExcludingReceivables As Decimal, ByVal pUncreditedQuantity As Decimal, ByVal pBillItemPaymentAccount As String, ByVal pAdditionalInfo As String, ByVal pAccountUserId As Integer, ByVal pRefID As Integer?, pCollectionTypeID As Integer?, pUnitPrice As Decimal?)

        Me.BillSubId = pID
        Me.BillItemDate = pDate
        Me.Text = pText
        Me.Quantity = pQuantity
        Me.AmountExcludingVAT = pAmountExcludingVAT
        Me.AmountIncludingVAT = pAmountIncludingVAT
        Me.VAT = pAmountIncludingVAT - pAmountExcludingVAT
        Me.AmountExcludingReceivables = pAmountExcludingReceivables
        Me.BillItemAccounts = New List(Of BillItemAccount)
        Me.BillItemPaymentAccount = pBillItemPaymentAccount
        Me.UncreditedQuantity = pUncreditedQuantity
        Me.OriginalUncreditedQuantity = Me.UncreditedQuantity
        Me.OriginalAmountIncludingVAT = Me.AmountIncludingVAT
        _AdditionalInfo = pAdditionalInfo
        AccountUserID = pAccountUserId
        Me.RefID = pRefID
        Me.CollectionTypeID = pCollectionTypeID
        Me.UnitPrice = pUnitPrice

        If Me.RefID IsNot Nothing Then

            ' Type 290 means RefID already is the target ID, so no lookup runs. A Nothing
            ' CollectionTypeID compares as Nothing, which If treats as False, so that case goes to
            ' the database lookup.
            If Me.CollectionTypeID = 290 Then
                Me.JournalOrVisitID = Me.RefID
            Else
                Using db = New TorriTixDataContext

                    ' ISNULL and FirstOrDefault both yield 0 when no journal is found, so after a
                    ' lookup JournalOrVisitID is 0 rather than Nothing. Each construction with a
                    ' non-Nothing RefID opens its own data context and makes one round trip.
                    Me.JournalOrVisitID = db.ExecuteQuery(Of Integer)("SELECT ISNULL([dbo].[ufn_JournalIDForCollectionTypeEnumIDAndRefID]({0},{1}), 0)",
                    pCollectionTypeID,
                    pRefID).FirstOrDefault

                End Using

            End If
        Else
            ' Without RefID there is nothing to resolve. Nothing here, unlike the 0 from a failed
            ' lookup, means no reference was given.
            Me.JournalOrVisitID = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Leaves every property at its default, including BillItemAccounts as Nothing and
    ''' AdditionalInfo, which has no setter.
    ''' </summary>
    Public Sub New()

    End Sub
End Class
