' Maps one bill line row to LINQ to SQL and adds the billing logic around it. The long constructor
' builds a line from a bill, an account and an optional price item: it asks the bill's account
' client whether VAT applies, takes the rate and VAT account from the account's current tax group
' period, copies account and price data, then may raise the price through an EOC rate. Computed
' properties turn the stored net amount, tax rate and debit/credit flag into gross, VAT, discount
' and debit/credit views, and back again. Save hooks stamp users, block exported lines, normalise
' refund signs and notify bill and inventory code.
Imports System.Linq
Imports Torritix.Common
Imports Torritix.Security
Imports Torritix.AppConfig
Imports Torritix.AppConfig.Settings
Imports Torritix.Business.Rules
Imports Torritix.Interop
Imports Torritix.Interop.Interfaces
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.ComponentModel
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_BillSub")> _
Partial Public Class tbl_BillSub
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged


#Region "Overridden methods"


#Region "Constructor"
    ''' <summary>
    ''' This constructor is used for Line Items ONLY.
    ''' Please use the one with the more options to create bill items
    ''' </summary>
    ''' <param name="pPriceItem">Null or the selected price item when one exists</param>
    ''' <param name="pBillID">The bill to which the item should be applied</param>
    ''' <param name="pResponsibleUserID">The user to blame for this item</param>
    ''' <param name="pQuantity">Traditional quantity</param>
    ''' <param name="pAmount">Amount to charge</param>
    ''' <param name="pUnitPrice">If a price is selected this makes out the unit price</param>
    ''' <param name="pAccount">The account to debit or credit</param>
    ''' <param name="pDiscount">Discount in percent</param>
    ''' <param name="pCollectionType">The 'source' type for this item</param>
    ''' <param name="pApplyEOCCharges">Set to true if extra charges for e.g. working over weekends should be applied (for treatment)</param>
    ''' <param name="pEvent">The admin name for a treatment</param>

    Public Sub New(ByVal pPriceItem As tbl_PriceJournal, ByVal pBillID As Integer, _
                   ByVal pResponsibleUserID As Integer, ByVal pQuantity As Decimal, ByVal pAmount As Decimal, _
                   ByVal pUnitPrice As Decimal, ByVal pAccount As tbl_Account, ByVal pDiscount As Decimal, _
                   ByVal pPriceRunningNumber As Integer, ByVal pDepartmentID As Integer, ByVal pEOCRateID As System.Nullable(Of Integer), _
                   ByVal pRefID As System.Nullable(Of Integer), ByVal pCollectionType As DevTypes.CollectionType, _
                   ByVal pApplyEOCCharges As Boolean, ByVal pEvent As String, ByVal pOverrideDate As System.Nullable(Of Date), _
                   ByVal pPriceText As String, ByVal pMacroName As String)


        'Create the bill item with the  bill item's
        Me.New()


        ' SetTaxRateAndAccount fills the rate and the tax account through ByRef parameters.
        ' applyVat starts as True, so a bill ID of zero or less skips the lookup below and the
        ' line keeps full VAT fields.
        Dim pTaxRate As Decimal
        pTaxRate = 0.0
        Dim vTaxAccount As tbl_Account = Nothing
        Dim applyVat As Boolean = True

        'get the clientinfo and set tax flag in bills
        Dim localBillID As Integer = pBillID
        ' A short-lived context that only reads the bill and its account client; nothing loaded
        ' here is attached to this entity.
        Using dataContext As New TorriTixDataContext()
            If localBillID > 0 Then
                ' If no bill has this ID, FirstOrDefault returns Nothing and reading
                ' col_AccountClientID raises a NullReferenceException. Only a bill whose account
                ' client is missing reaches the explicit error below.
                Dim billAccountClientID As Integer = dataContext.tbl_Bills.FirstOrDefault(Function(f) f.col_ID = localBillID).col_AccountClientID

                'get bill account
                Dim BillAccount = (From f In dataContext.tbl_AccountClients Where f.col_ID = billAccountClientID).FirstOrDefault

                ' Without an account client the tax duty is unknown, so construction stops here
                ' and no item is built.
                If BillAccount Is Nothing Then
                    Throw New TorriTixException(Resources.ErrorsRes.AccountClientNotFound)
                Else
                    ' A col_IsInDutyOfTax of 0 marks a tax-exempt client and clears every tax
                    ' column further down. Any other value keeps the VAT fields.
                    If BillAccount.col_IsInDutyOfTax = 0 Then
                        ' bill account not in duty of tax, do not set tax fields
                        applyVat = False
                    Else
                        'it's time to apply the vat tax
                    End If
                End If
            End If
        End Using

        'Set Applicable Tax Rates
        Me.SetTaxRateAndAccount(pAccount, pTaxRate, vTaxAccount)

        ' The check runs even when applyVat is False, so a tax-exempt bill still needs a
        ' VATLiabilities account in the account's tax group, or construction fails.
        If vTaxAccount Is Nothing Then
            Throw New InvalidOperationException(Resources.ErrorsRes.TaxAccountMissing)
        End If

        ' bill item
        col_CollectionTypeEnumID = pCollectionType
        ' col_RefID is read together with col_CollectionTypeEnumID by AdditionalInfo,
        ' AssociatedAnimalID, GetJournalReference and GetSaleReference to find the source record.
        col_RefID = pRefID
        col_BillID = localBillID
        'bill item columns

        col_AccountKeyEnumID = pAccount.col_AccountKeyEnumID
        ' Name and number are copied as text. IsSaleAccountUsed and AccountIDByAccountNumber later
        ' find the account again by these strings, not by an ID.
        col_AccountName = pAccount.col_Name
        col_AccountNo = pAccount.col_Number
        col_AccountUserID = pResponsibleUserID
        ' Every new line starts as a credit. The ExclTax and InclTax setters and ContextOnSubmit
        ' can switch it to debit afterwards.
        col_DebitCreditEnumID = 2 '1= debit 2=credit
        col_DepartmentID = pDepartmentID
        ' The line is dated at construction time unless the caller passes an override date, which
        ' then replaces it.
        col_RDate = Now
        If pOverrideDate IsNot Nothing Then
            col_RDate = pOverrideDate.Value
        End If

        'the id of the user will be fed automaticly here
        col_UserID = Security.User.UserId

        ' A new GUID per constructed line gives it an identifier before the database assigns
        ' col_ID on insert.
        col_GUID = System.Guid.NewGuid
        col_PriceRunningNumber = pPriceRunningNumber

        ' With VAT the rate, the tax account and the account's tax group ID are stored. Without
        ' VAT the rate is 0, which the gross-amount properties treat as a factor of 1.
        If applyVat Then
            col_TaxRate = pTaxRate
            col_TaxAccountName = vTaxAccount.col_Name
            col_TaxAccountNumber = vTaxAccount.col_Number
            ' Value is read without a check; SetTaxRateAndAccount has already navigated the same
            ' account's tbl_TaxGroup at this point.
            col_TaxCode = pAccount.col_TaxGroupID.Value.ToString
        Else
            col_TaxRate = 0.0
            col_TaxAccountName = String.Empty
            col_TaxAccountNumber = String.Empty
            col_TaxCode = String.Empty
        End If

        ' These values are stored as given. The constructor does not derive col_Amount from unit
        ' price, quantity and discount; only ApplyEOCRates recalculates them.
        col_DiscountPercent = pDiscount
        col_Number = pQuantity
        col_Amount = pAmount
        col_UnitPrice = pUnitPrice

        ' The same four conditions guard the ApplyEOCRates call below, which first clears this
        ' value and then stores the rate's AppointmentId instead.
        If pApplyEOCCharges AndAlso pPriceItem IsNot Nothing AndAlso pPriceItem.col_IsEOCSusceptible AndAlso pEOCRateID.HasValue Then
            col_AppliedEOCRate = pEOCRateID
        End If

        ' A price item supplies text, code, IDs and group name. Without one only the free text is
        ' stored and the price columns keep their defaults.
        If pPriceItem IsNot Nothing Then
            col_Text = pPriceItem.col_PriceText
            col_Item = pPriceItem.col_PriceText
            col_PriceCode = pPriceItem.col_PriceCode
            col_PriceJournalID = pPriceItem.col_ID
            col_PriceGroupID = pPriceItem.col_PriceGroupID
            ' A price item without a loaded price group gets an empty group name instead of
            ' Nothing.
            col_PriceGroup = If(pPriceItem.tbl_PriceGroup Is Nothing, "", pPriceItem.tbl_PriceGroup.col_PriceGroup)
        Else
            col_Text = pPriceText
            col_Item = pPriceText

        End If

        ' col_Event is NOT NULL, so an empty or missing event becomes a single space.
        ' EOCRateAmount and MedicineUnit read this column without a null check.
        If String.IsNullOrEmpty(pEvent) = True Then
            col_Event = " "
        Else
            col_Event = pEvent

        End If

        ' A missing macro name is stored as an empty string.
        If String.IsNullOrEmpty(pMacroName) Then
            col_MacroName = ""
        Else
            col_MacroName = pMacroName
        End If

        ' The EOC adjustment runs last so that it sees the final unit price, discount, quantity
        ' and account key; it reads col_AccountKeyEnumID to decide whether it applies.
        If pApplyEOCCharges AndAlso pPriceItem IsNot Nothing AndAlso pPriceItem.col_IsEOCSusceptible AndAlso pEOCRateID.HasValue Then
            ApplyEOCRates(Me, pEOCRateID.Value, pQuantity)
        End If


    End Sub

    ''' <summary>
    ''' Applies an EOC rate to a line that is already filled in. A positive rate percentage raises
    ''' the unit price and the amount; a zero or negative one adds to the discount and lowers the
    ''' amount. The link to the rate is written only when the rate is found and applies.
    ''' </summary>
    Private Sub ApplyEOCRates(pBillSub As tbl_BillSub, pEOCRate As Integer, pQuantity As Decimal)
        Dim pApplyEOCCharge As Boolean = False

        ' The link is cleared first, so any early Return below leaves the line with no applied
        ' rate, even though the constructor set it just before.
        pBillSub.col_AppliedEOCRate = Nothing
        ' The rate comes from SchedulerService by ID; an unknown ID returns Nothing and the line
        ' keeps its price.
        Dim eocRate As EOCRate = SchedulerService.Instance.GetEOCRateById(pEOCRate)

        ' An EOC Rate Item doesn't need to be applied if the rate is not found
        If eocRate Is Nothing Then
            Return
        End If

        ' Is discrete applied ? -- for all the accounts
        If AppConfig.Settings.Enterprise.UseDiscretePrices Then
            pApplyEOCCharge = True
        Else
            If pBillSub.col_AccountKeyEnumID = DevTypes.AccountKey.Treatments Then
                pApplyEOCCharge = True
            End If
        End If

        If Not pApplyEOCCharge Then
            Return
        End If

        ' case 1 - EOC Rate is applied over the amount/discount  
        ' case 2 - EOC Rate is applied over the discount
        If eocRate.PricePercentage > 0 Then
            pBillSub.col_UnitPrice = (pBillSub.col_UnitPrice.Value * (100 + eocRate.PricePercentage.Value)) / 100
            pBillSub.col_Amount = (pBillSub.col_UnitPrice.Value * pQuantity)
        Else
            ' Example for a percentage of -20, unit price 200, quantity 2 and discount 0: discount
            ' becomes 20, unit price stays 200, amount = 200 * 80 / 100 * 2 = 320. If
            ' col_DiscountPercent is Nothing, adding to it keeps it Nothing, because nullable
            ' arithmetic propagates Nothing.
            pBillSub.col_DiscountPercent = pBillSub.col_DiscountPercent + Math.Abs(eocRate.PricePercentage.Value)
            pBillSub.col_UnitPrice = pBillSub.col_UnitPrice
            pBillSub.col_Amount = (((pBillSub.col_UnitPrice.Value * (100 + eocRate.PricePercentage.Value)) / 100) * pQuantity)

        End If
        ' AppointmentId is stored in the foreign key to tbl_RosterAppointment. Its setter throws
        ' if that reference is already loaded or assigned, which cannot happen on a freshly
        ' constructed line.
        pBillSub.col_AppliedEOCRate = eocRate.AppointmentId
    End Sub


    ''' <summary>
    ''' Finds the tax group period valid at this moment and the VAT liabilities account of the same
    ''' tax group. Throws if no period qualifies; returns a Nothing account if none is found, which
    ''' the caller checks.
    ''' </summary>
    Private Sub SetTaxRateAndAccount(ByVal vAccount As tbl_Account,
                                     ByRef vTaxRate As Decimal, ByRef vTaxAccount As tbl_Account)

        'The account does not change between od-s
        Dim vTaxGroupPeriod As tbl_TaxGroupPeriod = vAccount.tbl_TaxGroup.tbl_TaxGroupPeriods.
                                                    FirstOrDefault(Function(t) _
                                                        t.col_ValidFrom < Now AndAlso _
                                                            (Not t.col_ValidTo.HasValue OrElse _
                                                             t.col_ValidTo.Value > Now))

        ' No current period means there is no rate; the message names the account by number and
        ' name so the tax group can be located.
        If vTaxGroupPeriod Is Nothing Then
            Throw New InvalidOperationException(String.Format(Resources.ErrorsRes.TaxGroupPeriodMissing, vAccount.col_Number & " " & vAccount.col_Name))
        End If

        ' The first account in the tax group with the VATLiabilities key becomes the tax account;
        ' there is no tie-breaking among several.
        vTaxAccount = vAccount.tbl_TaxGroup.tbl_Accounts.FirstOrDefault(Function(t) t.col_AccountKeyEnumID = DevTypes.AccountKey.VATLiabilities)

        ' The rate is a percentage; other members apply it as (100 + rate) / 100, so 25 means a
        ' factor of 1.25.
        vTaxRate = vTaxGroupPeriod.col_Rate
    End Sub

#End Region

    ''' <summary>
    ''' Gives EntityBase the database identity, which stays 0 until an insert syncs the generated
    ''' value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer

        Return Me.col_ID

    End Function

#End Region

#Region "Properties"

    'When showing in grid we want to display amount including VAT
    <AppConfig.Properties.CustomProperty("AmountIncludingVAT")> _
    Property AmountIncludingVAT() As Decimal
        Get
            ' Net amount and rate are rounded to 4 places, multiplied, and rounded again. Example:
            ' amount 100 at rate 25 gives 100 * 125 / 100 = 125. A rate of Nothing or 0 uses
            ' factor 1, so the gross equals the net.
            Return Math.Round(Math.Round(Me.col_Amount, 4) * If(Me.col_TaxRate Is Nothing, 1, If(Me.col_TaxRate = 0, 1, (100 + Math.Round(Me.col_TaxRate.Value, 4)) / 100)), 4)
        End Get
        Set(ByVal value As Decimal)
            ' The setter inverts the getter: 125 at rate 25 gives 125 / 1.25 = 100 as the stored
            ' net amount. A rate of Nothing divides by 1.
            Dim vTaxRate As Decimal = 0
            If Me.col_TaxRate IsNot Nothing Then
                vTaxRate = Me.col_TaxRate.Value
            End If
            Me.col_Amount = Math.Round(value / ((100 + vTaxRate) / 100), 4)

        End Set

    End Property

    <AppConfig.Properties.CustomProperty("VAT")> _
    ReadOnly Property VAT() As Decimal

        Get
            ' VAT is not rounded here, unlike AmountIncludingVAT, so amount plus VAT can differ
            ' from the gross value in the fourth decimal. Example: 100 at rate 25 gives 25.
            Return Me.col_Amount * (Me.col_TaxRate.GetValueOrDefault(0) / 100)
        End Get

    End Property

#Region "Debit and Credit amounts"

#Region "Credit Value"

    <AppConfig.Properties.CustomProperty("CreditExclTax")> _
    Property CreditExclTax() As System.Nullable(Of Decimal)
        Get
            ' The net amount is shown only on credit lines (2); debit lines return Nothing, so a
            ' grid shows each amount in just one column.
            If (Me.col_DebitCreditEnumID = 2) Then
                Return Me.col_Amount
            Else
                Return Nothing
            End If

        End Get
        Set(ByVal value As Nullable(Of Decimal))


            ' Nothing or a negative value marks the line as debit (1), otherwise credit. The
            ' amount keeps its sign: setting -50 stores -50 as a debit, and ContextOnSubmit may
            ' then flip the sign for a row that already exists in the database.
            If value Is Nothing OrElse value.Value < 0 Then
                Me.col_DebitCreditEnumID = 1
            Else
                Me.col_DebitCreditEnumID = 2
            End If
            Me.col_Amount = value.GetValueOrDefault(0)
        End Set


    End Property

#End Region
#Region "Debit Value"


    <AppConfig.Properties.CustomProperty("DebitExclTax")> _
    Property DebitExclTax() As System.Nullable(Of Decimal)
        Get
            If Me.col_DebitCreditEnumID = 1 Then
                Return Me.col_Amount
            Else
                Return Nothing
            End If

        End Get
        Set(ByVal value As Nullable(Of Decimal))
            ' Mirror of CreditExclTax: Nothing or a negative value makes the line credit, anything
            ' else debit, and Nothing stores an amount of 0.
            If value Is Nothing OrElse value.Value < 0 Then
                Me.col_DebitCreditEnumID = 2
            Else
                Me.col_DebitCreditEnumID = 1
            End If
            Me.col_Amount = value.GetValueOrDefault(0)
        End Set

    End Property

#End Region

#Region "Credit Value"

    <AppConfig.Properties.CustomProperty("CreditInclTax")> _
    Property CreditInclTax() As System.Nullable(Of Decimal)
        Get
            ' Credit lines return the gross amount computed by AmountIncludingVAT; debit lines
            ' return Nothing.
            If (Me.col_DebitCreditEnumID = 2) Then
                Return Me.AmountIncludingVAT
            Else
                Return Nothing
            End If

        End Get
        Set(ByVal value As Nullable(Of Decimal))
            ' Nothing or a negative value switches the line to debit before the amount is
            ' converted.
            If value Is Nothing OrElse value.Value < 0 Then
                Me.col_DebitCreditEnumID = 1
            Else
                Me.col_DebitCreditEnumID = 2
            End If

            ' The gross value is turned back into a net amount with the stored rate, for example
            ' 125 at rate 25 becomes 100. Nothing stores 0.
            Dim vTaxRate As Decimal = 0
            If Me.col_TaxRate IsNot Nothing Then
                vTaxRate = Me.col_TaxRate.Value
            End If

            If value IsNot Nothing Then
                Me.col_Amount = Math.Round(value.Value / ((100 + vTaxRate) / 100), 4)
            Else
                Me.col_Amount = 0
            End If

        End Set


    End Property

#End Region
#Region "Debit Value"

    <AppConfig.Properties.CustomProperty("DebitInclTax")> _
    Property DebitInclTax() As System.Nullable(Of Decimal)
        Get
            ' Debit lines return the gross amount; credit lines return Nothing.
            If Me.col_DebitCreditEnumID = 1 Then
                Return Me.AmountIncludingVAT
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            ' Mirror of CreditInclTax: Nothing or a negative value makes the line credit,
            ' otherwise debit, and the gross value is converted to net with the stored rate.
            If value Is Nothing OrElse value.Value < 0 Then
                Me.col_DebitCreditEnumID = 2
            Else
                Me.col_DebitCreditEnumID = 1
            End If

            Dim vTaxRate As Decimal = 0
            If Me.col_TaxRate IsNot Nothing Then
                vTaxRate = Me.col_TaxRate.Value
            End If

            If value IsNot Nothing Then
                Me.col_Amount = Math.Round(value.Value / ((100 + vTaxRate) / 100), 4)
            Else
                Me.col_Amount = 0
            End If
        End Set

    End Property
#End Region
#End Region

    'edited to add discount value to show on bill in descriptive rows
    <AppConfig.Properties.CustomProperty("DiscountAmount")> _
    ReadOnly Property DiscountAmount() As Decimal
        Get
            ' The net discount from DiscountAmountWithoutVAT is grossed up with the same rounding
            ' and rate factor as AmountIncludingVAT.
            Return Math.Round(Math.Round(Me.DiscountAmountWithoutVAT, 4) * If(Me.col_TaxRate Is Nothing, 1, If(Me.col_TaxRate = 0, 1, (100 + Math.Round(Me.col_TaxRate.Value, 4)) / 100)), 4)
        End Get
    End Property


    ''' <summary>
    ''' Rebuilds the discount from the discounted net amount: the undiscounted amount is amount *
    ''' 100 / (100 - discount). Example: amount 80 with 20 percent gives 100 - 80 = 20. At exactly
    ''' 100 percent that formula would divide by zero, so unit price times quantity is used instead,
    ''' with a missing quantity counted as 1.
    ''' </summary>
    ReadOnly Property DiscountAmountWithoutVAT() As Decimal
        Get
            Dim vDiscountAmount As Decimal = 0
            ' A line with no discount percent reports a discount of 0.
            If Me.col_DiscountPercent IsNot Nothing Then
                If Me.col_DiscountPercent.Value = 100 Then
                    vDiscountAmount = Me.col_UnitPrice.GetValueOrDefault(0) * Me.col_Number.GetValueOrDefault(1)

                Else
                    vDiscountAmount = (((100 * Me.col_Amount) / (100 - Me.col_DiscountPercent.Value)) - Me.col_Amount)
                End If
            End If
            Return Math.Round(vDiscountAmount, 4)
        End Get


    End Property
    ReadOnly Property EOCRateAmountIncludingVAT() As Decimal
        Get
            ' The EOC surcharge from EOCRateAmount, grossed up with the same rounding and rate
            ' factor as AmountIncludingVAT.
            Return Math.Round(Math.Round(Me.EOCRateAmount, 4) * If(Me.col_TaxRate Is Nothing, 1, If(Me.col_TaxRate = 0, 1, (100 + Math.Round(Me.col_TaxRate.Value, 4)) / 100)), 4)
        End Get
    End Property

    ReadOnly Property UnitPriceIncludingVAT As Decimal
        Get
            ' A missing unit price gives 0; otherwise it is rounded and grossed up like
            ' AmountIncludingVAT.
            Return If(Me.col_UnitPrice Is Nothing, 0, Math.Round(Math.Round(Me.col_UnitPrice.Value, 4) * If(Me.col_TaxRate Is Nothing, 1, If(Me.col_TaxRate = 0, 1, (100 + Math.Round(Me.col_TaxRate.Value, 4)) / 100)), 4))
        End Get
    End Property
    ''' <summary>
    ''' Works out how much of the line total comes from an EOC surcharge. Returns 0 unless discrete
    ''' prices are on or the line is on the Treatments account.
    ''' </summary>
    ReadOnly Property EOCRateAmount() As Decimal
        Get
            Dim pEocRateAmount As Decimal = 0
            If Settings.Enterprise.UseDiscretePrices = False Then
                If Me.col_AccountKeyEnumID <> DevTypes.AccountKey.Treatments Then
                    Return 0
                End If
            End If

            ' Reading this property sets a null unit price to 0 through the public setter, so
            ' change events fire and a tracked entity carries that change into its next submit.
            If Me.col_UnitPrice Is Nothing Then
                Me.col_UnitPrice = 0.0
            End If

            ' A line whose event is the literal "One-Time rate" counts its whole total, unit price
            ' times quantity, as the EOC amount.
            If Me.col_Event = "One-Time rate" Then
                pEocRateAmount = (Me.col_UnitPrice * Me.col_Number).Value
            Else
                ' Other lines take the percentage from the roster appointment linked by
                ' col_AppliedEOCRate; a line without that link reports 0.
                If Me.tbl_RosterAppointment Is Nothing Then
                    Return pEocRateAmount
                End If
                ' Value is read without a check, so an appointment with no price percentage throws
                ' here.
                Dim pPricePercentage As Decimal = Me.tbl_RosterAppointment.col_PricePercentage.Value
                ' The surcharge is taken back out of an already marked-up total. Example: total
                ' 300 at percentage 50 gives 300 * 50 / 150 = 100, the part that ApplyEOCRates
                ' added to 200. A percentage of 0 or below reports 0.
                If pPricePercentage > 0 Then
                    Dim pPriceAmount As Decimal = (Me.col_Number * Me.col_UnitPrice).Value
                    pEocRateAmount = ((pPriceAmount * pPricePercentage) / (pPricePercentage + 100))
                End If

            End If
            Return pEocRateAmount
        End Get
    End Property

    'medicine unit value to be used when showing description row
    ReadOnly Property MedicineUnit() As String
        Get
            ' Returns a unit label only for Administrations lines whose event has the form
            ' marker_ID, for example "MedicineAdministeredAtClinic_42". The ID after the
            ' underscore is the journal medicine row used to find the package.
            Dim pMedicineUnit As String = String.Empty
            Dim pMedicine As tbl_MedicinePackage = Nothing
            If Me.col_AccountKeyEnumID = DevTypes.AccountKey.Administrations Then
                ' Or evaluates both Contains calls; col_Event must not be Nothing, which the
                ' constructor guarantees for lines it builds.
                If Me.col_Event.Contains("MedicineAdministeredAtClinic_") = True Or Me.col_Event.Contains("HospitalisationCharges_") = True Then
                    ' Exactly two parts are required, so an event with a second underscore returns
                    ' an empty label.
                    If Me.col_Event.Split("_"c).Any = True AndAlso Me.col_Event.Split("_"c).Count = 2 Then
                        Dim pJournalMedicineID As String = Me.col_Event.Split("_"c)(1).ToString

                        Dim localJournalMedicineID As Integer = 0

                        ' A non-numeric ID returns an empty label without opening a database
                        ' context.
                        If Integer.TryParse(pJournalMedicineID, localJournalMedicineID) Then
                            Using dataContext As New TorriTixDataContext()
                                Select Case Torritix.AppConfig.Settings.Enterprise.CountryCode
                                    Case "se"
                                        ' For the "se" country code the package is matched by the
                                        ' medicine's NPL pack identity. SingleOrDefault throws if
                                        ' more than one package has that brand identity.
                                        Dim pPackageBrandIdentity As String = (From f In dataContext.tbl_JournalMedicines Where f.col_ID = localJournalMedicineID Select f.col_NPLPackIdentity).FirstOrDefault()
                                        pMedicine = (From m In dataContext.tbl_MedicinePackages _
                                                     Where m.col_PackageBrandIdentity = pPackageBrandIdentity).SingleOrDefault()

                                    Case Else
                                        ' Every other country matches by product number and takes
                                        ' the first package if several share it.
                                        Dim pProductNumber As String = (From f In dataContext.tbl_JournalMedicines Where f.col_ID = localJournalMedicineID Select f.col_ProductNumber).FirstOrDefault()
                                        pMedicine = (From m In dataContext.tbl_MedicinePackages _
                                                     Where m.col_ProductNumber = pProductNumber).FirstOrDefault()
                                End Select


                                If pMedicine IsNot Nothing Then
                                    ' Dose prices show the package type description, falling back
                                    ' to the glossary word for package; Volume prices show the
                                    ' unit name. Any other price unit, or a missing related row,
                                    ' leaves the label empty.
                                    Select Case pMedicine.col_PriceUnitEnumID
                                        Case DevTypes.PriceUnit.Dose
                                            If pMedicine.tbl_MedicinePackageType IsNot Nothing Then
                                                pMedicineUnit = If(String.IsNullOrEmpty(pMedicine.tbl_MedicinePackageType.col_PackageTypeDescription), Resources.GlossaryRes.Package, pMedicine.tbl_MedicinePackageType.col_PackageTypeDescription)
                                            End If
                                        Case DevTypes.PriceUnit.Volume 'unit
                                            If pMedicine.tbl_MedicineUnit IsNot Nothing Then
                                                pMedicineUnit = pMedicine.tbl_MedicineUnit.col_MedicineUnit
                                            End If

                                    End Select

                                End If

                            End Using
                        End If
                    End If
                End If
            End If
            Return pMedicineUnit
        End Get
    End Property
#End Region

    ReadOnly Property IsExported() As Boolean
        Get
            ' Any export row makes the line read-only for ContextOnSubmit; this loads the
            ' tbl_BillSubExports association.
            Return Me.tbl_BillSubExports.Any
        End Get
    End Property



    ''' <summary>
    ''' Lives only in memory and is not mapped to a column. Setting it to True lets ContextOnSubmit
    ''' save a line that has already been exported; Nothing and False keep the guard.
    ''' </summary>
    Public Property OverrideExportRule As System.Nullable(Of Boolean)
        Get
            Return m_OverrideExportRule
        End Get
        Set(value As System.Nullable(Of Boolean))
            m_OverrideExportRule = value
        End Set
    End Property
    Private m_OverrideExportRule As System.Nullable(Of Boolean)


#Region "Properties executed on submitting"

    Public Overrides Sub OnSaving(ByVal pChangeAction As System.Data.Linq.ChangeAction)

        ' Deleting or updating a line stamps the current user on the parent bill, so the bill must
        ' be loadable through tbl_Bill here.
        Select Case pChangeAction
            Case ChangeAction.Delete, ChangeAction.Update
                Me.tbl_Bill.col_UserID = User.UserId
        End Select

        ' The rule set runs only for alliance administrators, and it runs before the base class
        ' handling.
        If Security.User.IsAllianceAdministrator Then
            RulesManager(Of tbl_BillSub).ProcessRuleSet(Me)
        End If
        MyBase.OnSaving(pChangeAction)

    End Sub

    ''' <summary>
    ''' Runs before the line is written. The order is: export guard, bill concurrency check, sign
    ''' normalisation, base handling, then the bill-updated notification.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As System.Data.Linq.ChangeAction)
        ' Exported lines cannot change unless OverrideExportRule is True.
        If Not Me.OverrideExportRule.GetValueOrDefault(False) Then
            If Me.IsExported Then
                Throw New Exception("This bill item is exported to an accounting system and cannot be changed.")
            End If
        End If

        'Check the conflict before submitting the item
        If Me.tbl_Bill.CheckConcurrencyIssues Then
            Throw New Bll.BillChangeConflictException(Resources.StringsRes.BillConcurrentUpdateWarning)
        End If


        ' A negative amount is read as a refund when the discount is missing or within 0 to 100.
        ' The current row is read with a fresh context so the stored debit/credit value is
        ' compared, not the in-memory one.
        If Me.col_Amount < 0 AndAlso (Me.col_DiscountPercent Is Nothing OrElse (Me.col_DiscountPercent.Value >= 0 AndAlso Me.col_DiscountPercent.Value <= 100)) Then
            'price has a negative sign this means it's a refund => we must invert the sign and the CreditDebit
            Using pDataCOntext As New TorriTixDataContext()
                Dim pExisting = (From f In pDataCOntext.tbl_BillSubs Where f.col_ID = Me.col_ID).FirstOrDefault
                ' Only a row that already exists in the database is flipped; a row that is not
                ' found keeps its negative amount and flag.
                If pExisting IsNot Nothing Then
                    Me.col_Amount = Me.col_Amount * -1
                    ' The flip is relative to the stored flag. Example: stored credit with amount
                    ' -40 becomes debit with amount 40.
                    If pExisting.col_DebitCreditEnumID = 2 Then
                        Me.col_DebitCreditEnumID = 1
                    Else
                        Me.col_DebitCreditEnumID = 2
                    End If
                End If
            End Using
        Else
            ' Otherwise a change in the sign of the quantity, recorded by Oncol_NumberChanging,
            ' sets the flag: -1 to 3 gives credit, 2 to -1 gives debit. Changes to or from 0 leave
            ' the flag as it is.
            If m_QuantityOldValue IsNot Nothing AndAlso m_QuantityNewValue IsNot Nothing Then
                If m_QuantityOldValue.Value < 0 AndAlso m_QuantityNewValue > 0 Then
                    Me.col_DebitCreditEnumID = 2
                ElseIf m_QuantityOldValue.Value > 0 AndAlso m_QuantityNewValue < 0 Then
                    Me.col_DebitCreditEnumID = 1
                End If
            End If
        End If

        MyBase.ContextOnSubmit(pContext, changeAction)


        ' Listeners get the bill ID, its status and the bill itself after the base submit handling
        ' has run.
        AppConfig.Events.RaiseBillWasUpdatedNotification(Me, New AppConfig.Events.BillUpdasteEventArgs(Me.col_BillID, Me.tbl_Bill.col_BillStatusEnumID, Me.tbl_Bill))
    End Sub

    ''' <summary>
    ''' Execute the bill updates inside the bill service
    ''' Warning: the event registers the bill items in inventory and not the objects updates
    ''' </summary>
    Public Overrides Sub ContextSubmitted(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As System.Data.Linq.ChangeAction)
        ' The base handling runs first; inventory registration follows only when the line still
        ' has a parent bill.
        MyBase.ContextSubmitted(pContext, changeAction)

        If Me.tbl_Bill IsNot Nothing Then
            Main.RegisterBillItemsInInventory(Me.tbl_Bill.col_ID, Me.tbl_Bill.col_BillStatusEnumID, Me.tbl_Bill)
        End If

    End Sub


#End Region


#Region "Details"

    Public ReadOnly Property AdditionalInfo() As String
        Get
            ' Caches the animal name of the source record after the first lookup. Bills whose
            ' prefix starts with "T" return an empty string early, before the cache flag is set,
            ' so they repeat this check on every read.
            If mAdditionalInfoSet Then
                Return mAdditionalInfo
            Else
                Dim pValue As String = String.Empty
                Using dataContext As New TorritixDataContext
                    ' Tracking is switched off because this context only reads and is disposed
                    ' straight away.
                    dataContext.ObjectTrackingEnabled = False
                    ' col_BillPrefix is read without a null check, so a bill with no prefix throws
                    ' here.
                    If Me.tbl_Bill IsNot Nothing AndAlso Me.tbl_Bill.col_BillPrefix.StartsWith("T") Then
                        Return pValue
                    End If
                    ' A line without a reference, or of a collection type not listed below such as
                    ' Sales, caches an empty string.
                    If Me.col_RefID IsNot Nothing Then
                        Select Case Me.col_CollectionTypeEnumID
                            ' Investigate, Medicine and Treatment rows reach the animal through
                            ' their journal; Journal and TelephoneConsultation references point at
                            ' the journal itself.
                            Case DevTypes.CollectionType.Investigate
                                pValue = (From i In dataContext.tbl_JournalInvestigates
                                            Where i.col_ID = Me.col_RefID.Value
                                            Select i.tbl_Journal.tbl_Animal.col_Name) _
                                             .FirstOrDefault

                            Case DevTypes.CollectionType.Journal, DevTypes.CollectionType.TelephoneConsultation
                                pValue = (From j In dataContext.tbl_Journals
                                            Where j.col_ID = Me.col_RefID.Value
                                            Select j.tbl_Animal.col_Name) _
                                             .FirstOrDefault


                            Case DevTypes.CollectionType.Medicine
                                pValue = (From m In dataContext.tbl_JournalMedicines
                                            Where m.col_ID = Me.col_RefID.Value
                                            Select m.tbl_Journal.tbl_Animal.col_Name) _
                                             .FirstOrDefault

                            Case DevTypes.CollectionType.Treatment
                                pValue = (From t In dataContext.tbl_JournalTreatments
                                            Where t.col_ID = Me.col_RefID.Value
                                            Select t.tbl_Journal.tbl_Animal.col_Name) _
                                             .FirstOrDefault

                            Case DevTypes.CollectionType.Sales

                        End Select

                    End If

                End Using

                ' FirstOrDefault returns Nothing when no row matches, so the cached name can be
                ' Nothing rather than an empty string.
                mAdditionalInfo = pValue
                mAdditionalInfoSet = True

                Return mAdditionalInfo
            End If

        End Get

    End Property


    Public ReadOnly Property AssociatedAnimalID() As System.Nullable(Of Integer)
        Get
            ' Same lookup and caching as AdditionalInfo, but returns the animal's ID; "T" prefixed
            ' bills return Nothing early without caching.
            If mAssociatedAnimalIDIsSet Then
                Return mAssociatedAnimalID
            Else
                Dim pValue As System.Nullable(Of Integer) = Nothing
                Using dataContext As New TorritixDataContext
                    dataContext.ObjectTrackingEnabled = False
                    If Me.tbl_Bill IsNot Nothing AndAlso Me.tbl_Bill.col_BillPrefix.StartsWith("T") Then
                        Return pValue
                    End If
                    If Me.col_RefID IsNot Nothing Then
                        Select Case Me.col_CollectionTypeEnumID
                            Case DevTypes.CollectionType.Investigate
                                pValue = (From i In dataContext.tbl_JournalInvestigates
                                            Where i.col_ID = Me.col_RefID.Value
                                            Select i.tbl_Journal.tbl_Animal.col_ID) _
                                             .FirstOrDefault()


                            Case DevTypes.CollectionType.Journal, DevTypes.CollectionType.TelephoneConsultation
                                pValue = (From j In dataContext.tbl_Journals
                                            Where j.col_ID = Me.col_RefID.Value
                                            Select j.tbl_Animal.col_ID) _
                                             .FirstOrDefault

                            Case DevTypes.CollectionType.Medicine
                                pValue = (From m In dataContext.tbl_JournalMedicines
                                            Where m.col_ID = Me.col_RefID.Value
                                            Select m.tbl_Journal.tbl_Animal.col_ID) _
                                             .FirstOrDefault

                            Case DevTypes.CollectionType.Treatment
                                pValue = (From t In dataContext.tbl_JournalTreatments
                                            Where t.col_ID = Me.col_RefID.Value
                                            Select t.tbl_Journal.tbl_Animal.col_ID) _
                                             .FirstOrDefault

                            Case DevTypes.CollectionType.Sales
                        End Select

                    End If
                End Using
                ' The separate flag lets a Nothing result be cached as well.
                mAssociatedAnimalID = pValue
                mAssociatedAnimalIDIsSet = True
                Return mAssociatedAnimalID
            End If

        End Get

    End Property

    Public ReadOnly Property GetPriceJournal As tbl_PriceJournal
        Get
            ' Queries on every read, unlike JournalPriceItem, which uses DataCache. With tracking
            ' off LINQ to SQL also disables deferred loading, so associations on the returned
            ' entity are not loaded.
            If Me.col_PriceJournalID IsNot Nothing Then
                Using pdatacontext As New TorriTixDataContext
                    pdatacontext.ObjectTrackingEnabled = False
                    Return (From p In pdatacontext.tbl_PriceJournals
                           Where p.col_ID = Me._col_PriceJournalID.Value).FirstOrDefault
                End Using
            End If
            Return Nothing
        End Get
    End Property

#End Region

#Region "Get classes associated with tbl_BillSub"

    ReadOnly Property SaleItemCount As Decimal
        Get
            Dim totalBillItems As Decimal = 0.0
            ' Sums the quantities of every line on the same bill that has the same sale item, this
            ' line included; lines with a null quantity are skipped. Example: quantities 2, 1 and
            ' -1 give 2.
            If Me.col_SaleItemID IsNot Nothing AndAlso Me.tbl_Bill IsNot Nothing Then

                totalBillItems = Me.tbl_Bill.tbl_BillSubs.
                                  Where(Function(b) b.col_Number IsNot Nothing AndAlso
                                                     b.col_SaleItemID IsNot Nothing AndAlso
                                                     b.col_SaleItemID.Value = Me.col_SaleItemID.Value).
                                  Sum(Function(b) b.col_Number.Value)

            End If
            Return totalBillItems
        End Get
    End Property


    ReadOnly Property JournalPriceItemCount As Decimal
        Get

            Dim totalBillItems As Decimal = 0.0
            ' Same total as SaleItemCount, grouped by price journal ID instead of sale item ID.
            If Me.col_PriceJournalID IsNot Nothing AndAlso Me.tbl_Bill IsNot Nothing Then

                totalBillItems = Me.tbl_Bill.tbl_BillSubs.
                                  Where(Function(b) b.col_Number IsNot Nothing AndAlso
                                                     b.col_PriceJournalID IsNot Nothing AndAlso
                                                     b.col_PriceJournalID.Value = Me.col_PriceJournalID.Value).
                                  Sum(Function(b) b.col_Number.Value)

            End If
            Return totalBillItems
        End Get
    End Property


    ''' <summary>
    ''' Cache for SaleItem; Oncol_SaleItemIDChanged resets it when the sale item ID changes.
    ''' </summary>
    Private mSaleItem As tbl_PriceJournal = Nothing
    ReadOnly Property SaleItem() As tbl_PriceJournal
        Get
            ' A failed lookup is not cached, because Nothing also means not loaded, so a missing
            ' sale item is queried again on each read.
            If mSaleItem Is Nothing Then
                If Me.col_SaleItemID IsNot Nothing Then
                    Using datacontext As New TorriTixDataContext
                        datacontext.ObjectTrackingEnabled = False
                        mSaleItem = datacontext.tbl_PriceJournals.FirstOrDefault(Function(i) i.col_ID = Me.col_SaleItemID.Value)
                    End Using
                End If
            End If
            Return mSaleItem
        End Get
    End Property


    ''' <summary>
    ''' Cache for JournalPriceItem, reset by Oncol_PriceJournalIDChanged.
    ''' </summary>
    Dim mJournalPriceItem As tbl_PriceJournal
    ReadOnly Property JournalPriceItem() As tbl_PriceJournal
        Get
            If mJournalPriceItem Is Nothing Then
                If Me.col_PriceJournalID IsNot Nothing Then
                    ' The price item is taken from the shared DataCache list, not from the
                    ' database.
                    mJournalPriceItem = DataCache.GetJournalPrices.FirstOrDefault(Function(j) j.col_ID = Me.col_PriceJournalID.Value)
                End If
            End If
            Return mJournalPriceItem
        End Get
    End Property

    Function col_AccountKeyEnumIDToEnum() As DevTypes.AccountKey
        ' CType does not validate the value, so an integer outside the enum becomes an unnamed
        ' enum value instead of throwing.
        Return CType(col_AccountKeyEnumID, DevTypes.AccountKey)
    End Function

    Function col_DebitCreditEnumIDToEnum() As DevTypes.DebitCredit
        Return CType(col_DebitCreditEnumID, DevTypes.DebitCredit)
    End Function

    ReadOnly Property GetJournalReference() As String
        Get
            Using pDatacontext As New TorriTixDataContext
            pDatacontext.ObjectTrackingEnabled = False
            ' Returns the journal number of the referenced record, or an empty string when there
            ' is no reference, the collection type is not listed, or the row or its journal is
            ' missing. SingleOrDefault throws if more than one row matches the ID.
            If Me.col_RefID IsNot Nothing Then
                Select Case col_CollectionTypeEnumID
                    Case DevTypes.CollectionType.Investigate
                        Dim pInvestigate = (From i In pDatacontext.tbl_JournalInvestigates Where i.col_ID = Me.col_RefID.Value Select i).SingleOrDefault
                        If pInvestigate IsNot Nothing Then
                            If pInvestigate.tbl_Journal IsNot Nothing Then Return pInvestigate.tbl_Journal.JournalNumber
                        End If
                    Case DevTypes.CollectionType.Journal, DevTypes.CollectionType.TelephoneConsultation
                        Dim pJournal = (From i In pDatacontext.tbl_Journals Where i.col_ID = Me.col_RefID.Value Select i).SingleOrDefault
                        If pJournal IsNot Nothing Then Return pJournal.JournalNumber
                    Case DevTypes.CollectionType.Medicine
                        Dim pMedicine = (From i In pDatacontext.tbl_JournalMedicines Where i.col_ID = Me.col_RefID.Value Select i).SingleOrDefault
                        If pMedicine IsNot Nothing Then
                            If pMedicine.tbl_Journal IsNot Nothing Then Return pMedicine.tbl_Journal.JournalNumber
                        End If
                    Case DevTypes.CollectionType.Treatment
                        Dim pTreatment = (From i In pDatacontext.tbl_JournalTreatments Where i.col_ID = Me.col_RefID.Value Select i).SingleOrDefault
                        If pTreatment IsNot Nothing Then
                            If pTreatment.tbl_Journal IsNot Nothing Then Return pTreatment.tbl_Journal.JournalNumber
                        End If
                End Select
            End If
            End Using
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Get the invoice sale reference
    ''' </summary>
    ReadOnly Property GetSaleReference() As String
        Get

            Using pDatacontext As New TorriTixDataContext
            pDatacontext.ObjectTrackingEnabled = False

            ' Only Sale lines get a reference; it is prefix, year and number joined with hyphens,
            ' and any missing part gives an empty string.
            If Me.col_RefID IsNot Nothing Then
                Select Case Me.col_CollectionTypeEnumID
                    Case DevTypes.CollectionType.Sale
                        Dim pSale = (From i In pDatacontext.tbl_Sales Where i.col_ID = Me.col_RefID.Value Select i).SingleOrDefault
                        If Not (pSale Is Nothing) AndAlso Not pSale.col_SalePrefix Is Nothing AndAlso Not pSale.col_SaleYear Is Nothing AndAlso Not pSale.col_SaleNo Is Nothing Then
                            Dim arr(2) As String
                            arr(0) = pSale.col_SalePrefix
                            arr(1) = pSale.col_SaleYear.ToString
                            arr(2) = pSale.col_SaleNo.ToString
                            Return String.Join("-", arr)
                        End If
                End Select
            End If
            End Using
            Return String.Empty
        End Get
    End Property

#End Region

#Region "X-Tra"


    ReadOnly Property IsSaleAccountUsed As Boolean
        Get
            ' True only when an account with exactly the stored name and number exists and carries
            ' the Sales key; an account renamed since the line was created no longer matches.
            Dim pValue As Boolean = False

            If Me Is Nothing Then
                Return pValue
            Else
                Using pDatacontext As New TorriTixDataContext()
                    pDatacontext.ObjectTrackingEnabled = False
                    Dim pExistingAcount As tbl_Account = (From b In pDatacontext.tbl_Accounts Where b.col_Name = Me.col_AccountName AndAlso b.col_Number = Me.col_AccountNo).FirstOrDefault()
                    If Not (pExistingAcount Is Nothing) Then
                        If pExistingAcount.col_AccountKeyEnumID = DevTypes.AccountKey.Sales Then
                            pValue = True
                        End If
                    End If
                End Using

            End If
            Return pValue
        End Get
    End Property
    ReadOnly Property CreditCardName As String
        Get
            Dim pValue As String = ""
            If (Me Is Nothing) Then
                Return pValue
            Else
                ' Without a card ID no query runs; an unknown card ID also gives an empty name.
                If Not (Me.col_CardID Is Nothing) Then

                    Using pDatacontext As New TorriTixDataContext()
                        pDatacontext.ObjectTrackingEnabled = False
                        Dim pCreditCard As tbl_CreditCard = (From b In pDatacontext.tbl_CreditCards Where b.col_ID = Me.col_CardID.Value).FirstOrDefault()
                        If Not (pCreditCard Is Nothing) Then
                            pValue = pCreditCard.col_CardName
                        End If
                    End Using
                End If

            End If
            Return pValue
        End Get
    End Property
    ReadOnly Property AccountIDByAccountNumber As Integer
        Get
            ' Matches by account number alone and takes the first hit; no match returns 0.
            Dim pValue As Integer = 0
            Using pDatacontext As New TorriTixDataContext()
                Dim pAccout As tbl_Account = (From f In pDatacontext.tbl_Accounts Where f.col_Number = Me.col_AccountNo).FirstOrDefault
                If Not (pAccout Is Nothing) Then
                    pValue = pAccout.col_ID
                End If
            End Using

            Return pValue
        End Get
    End Property

    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        ' LINQ to SQL calls an OnValidate method with this signature on each changed entity during
        ' SubmitChanges, so saving stamps the current user over the value set in the constructor.
        Me.col_UserID = User.UserId
    End Sub

    ''' <summary>
    ''' Quantity before and after the latest change to col_Number, read by ContextOnSubmit. Nothing
    ''' in this class clears them after a submit.
    ''' </summary>
    Private m_QuantityOldValue As System.Nullable(Of Decimal)
    Private m_QuantityNewValue As System.Nullable(Of Decimal)
    ''' <summary>
    ''' Is used to determine if debit credit should be changed based on refund
    ''' </summary>
    Private Sub Oncol_NumberChanging(value As System.Nullable(Of Decimal))
        ' Called before the backing field is written, so col_Number still holds the old value
        ' here.
        m_QuantityOldValue = Me.col_Number
        m_QuantityNewValue = value
    End Sub

    Private Sub Oncol_PriceJournalIDChanged()
        ' Drops the cached price item so that JournalPriceItem reloads it for the new ID.
        mJournalPriceItem = Nothing
    End Sub


    Private Sub Oncol_SaleItemIDChanged()
        ' Drops the cached sale item so that SaleItem reloads it for the new ID.
        mSaleItem = Nothing
    End Sub

    Private mAdditionalInfo As String = Nothing
    ''' <summary>
    ''' Set once AdditionalInfo has computed a value, so that a cached Nothing is not mistaken for
    ''' an unloaded one.
    ''' </summary>
    Private mAdditionalInfoSet As Boolean = False

    Private mAssociatedAnimalID As System.Nullable(Of Integer) = Nothing
    Private mAssociatedAnimalIDIsSet As Boolean = False

#End Region

#Region "Mapping"

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging event, so no
    ''' arguments are allocated per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' These fields are named as Storage in the column attributes, so LINQ to SQL writes them
    ''' directly when loading rows; setters, change events and the Oncol hooks do not run on load.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_AccountUserID As Integer
    Private _col_BillID As Integer
    Private _col_DepartmentID As Integer
    Private _col_PriceGroupID As System.Nullable(Of Integer)
    Private _col_RefBillSubID As System.Nullable(Of Integer)
    Private _col_RefID As System.Nullable(Of Integer)
    Private _col_UserID As System.Nullable(Of Integer)
    Private _col_AccountName As String
    Private _col_AccountNo As String
    Private _col_AccountKeyEnumID As Integer
    Private _col_Amount As Decimal
    Private _col_CollectionTypeEnumID As System.Nullable(Of Integer)
    Private _col_DebitCreditEnumID As Integer
    Private _col_DiscountPercent As System.Nullable(Of Decimal)
    Private _col_Event As String
    Private _col_Item As String
    Private _col_Number As System.Nullable(Of Decimal)
    Private _col_PriceCode As String
    Private _col_RDate As Date
    Private _col_RefNo As String
    Private _col_TaxCode As String
    Private _col_TaxRate As System.Nullable(Of Decimal)
    Private _col_Text As String
    Private _col_TaxAccountName As String
    Private _col_TaxAccountNumber As String
    Private _col_VoucherNo As String
    Private _col_PriceRunningNumber As System.Nullable(Of Integer)
    Private _col_PriceJournalID As System.Nullable(Of Integer)
    Private _col_Barcode As String
    Private _col_SaleItemGroupName As String
    Private _col_PriceIn As System.Nullable(Of Decimal)
    Private _col_UnitPrice As System.Nullable(Of Decimal)
    Private _col_SaleItemID As System.Nullable(Of Integer)
    Private _col_PriceGroup As String
    Private _col_CardID As System.Nullable(Of Integer)
    Private _col_GUID As System.Nullable(Of System.Guid)
    Private _col_AppliedEOCRate As System.Nullable(Of Integer)
    Private _col_MacroName As String
    Private _col_AdministratedByEnumID As System.Nullable(Of Integer)

    ''' <summary>
    ''' EntitySets hold child rows that point to this line; EntityRefs hold the parent rows named by
    ''' this line's foreign key columns.
    ''' </summary>
    Private _tbl_BillSubExports As EntitySet(Of tbl_BillSubExport)
    Private _tbl_PayTerminalTransactionLogs As EntitySet(Of tbl_PayTerminalTransactionLog)
    Private _tbl_CreditCard As EntityRef(Of tbl_CreditCard)
    Private _tbl_User As EntityRef(Of tbl_User)
    Private _tbl_RosterAppointment As EntityRef(Of tbl_RosterAppointment)
    Private _tbl_Bill As EntityRef(Of tbl_Bill)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New()
        ' The attach and detach callbacks set or clear the child's back reference, keeping both
        ' sides of the association in step when the set is changed.
        Me._tbl_BillSubExports = New EntitySet(Of tbl_BillSubExport)(AddressOf Me.attach_tbl_BillSubExports, AddressOf Me.detach_tbl_BillSubExports)
        Me._tbl_PayTerminalTransactionLogs = New EntitySet(Of tbl_PayTerminalTransactionLog)(AddressOf Me.attach_tbl_PayTerminalTransactionLogs, AddressOf Me.detach_tbl_PayTerminalTransactionLogs)
        ' A default EntityRef holds no loaded or assigned value, so the foreign key setters accept
        ' IDs until a parent is loaded or assigned.
        Me._tbl_CreditCard = CType(Nothing, EntityRef(Of tbl_CreditCard))
        Me._tbl_User = CType(Nothing, EntityRef(Of tbl_User))
        Me._tbl_RosterAppointment = CType(Nothing, EntityRef(Of tbl_RosterAppointment))
        Me._tbl_Bill = CType(Nothing, EntityRef(Of tbl_Bill))
    End Sub

    ''' <summary>
    ''' The database generates the identity and AutoSync copies it back after insert; until then
    ''' col_ID is 0, which is what ContextOnSubmit looks up for a new line.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountUserID", DbType:="Int NOT NULL")> _
    Public Property col_AccountUserID() As Integer
        Get
            Return Me._col_AccountUserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_AccountUserID = value) = False) Then
                ' Once tbl_User is loaded or assigned, the ID can only change through tbl_User, so
                ' a direct assignment throws.
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AccountUserID = value
                Me.SendPropertyChanged("col_AccountUserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillID", DbType:="Int NOT NULL")> _
    Public Property col_BillID() As Integer
        Get
            Return Me._col_BillID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_BillID = value) = False) Then
                ' The constructor can set col_BillID only because tbl_Bill is still empty on a new
                ' line; after the bill is loaded, a change must go through tbl_Bill.
                If Me._tbl_Bill.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_BillID = value
                Me.SendPropertyChanged("col_BillID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentID", DbType:="Int NOT NULL")> _
    Public Property col_DepartmentID() As Integer
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_DepartmentID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceGroupID", DbType:="Int")> _
    Public Property col_PriceGroupID() As System.Nullable(Of Integer)
        Get
            Return Me._col_PriceGroupID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable columns compare with Equals, so Nothing to Nothing raises no events, while
            ' Nothing to a value does.
            If (Me._col_PriceGroupID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceGroupID = value
                Me.SendPropertyChanged("col_PriceGroupID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RefBillSubID", DbType:="Int")> _
    Public Property col_RefBillSubID() As System.Nullable(Of Integer)
        Get
            Return Me._col_RefBillSubID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_RefBillSubID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RefBillSubID = value
                Me.SendPropertyChanged("col_RefBillSubID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RefID", DbType:="Int")> _
    Public Property col_RefID() As System.Nullable(Of Integer)
        Get
            Return Me._col_RefID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_RefID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RefID = value
                Me.SendPropertyChanged("col_RefID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NOT NULL with a 50-character limit; the constructor copies the account name here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_AccountName() As String
        Get
            Return Me._col_AccountName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_AccountName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AccountName = value
                Me.SendPropertyChanged("col_AccountName")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountNo", DbType:="NVarChar(10) NOT NULL", CanBeNull:=False)> _
    Public Property col_AccountNo() As String
        Get
            Return Me._col_AccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_AccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AccountNo = value
                Me.SendPropertyChanged("col_AccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountKeyEnumID", DbType:="Int NOT NULL")> _
    Public Property col_AccountKeyEnumID() As Integer
        Get
            Return Me._col_AccountKeyEnumID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_AccountKeyEnumID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AccountKeyEnumID = value
                Me.SendPropertyChanged("col_AccountKeyEnumID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Money column keeps 4 decimal places, the same precision the amount calculations round to.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Amount", DbType:="Money NOT NULL")> _
    Public Property col_Amount() As Decimal
        Get
            Return Me._col_Amount
        End Get
        Set(ByVal value As Decimal)
            If ((Me._col_Amount = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Amount = value
                Me.SendPropertyChanged("col_Amount")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CollectionTypeEnumID", DbType:="Int")> _
    Public Property col_CollectionTypeEnumID() As System.Nullable(Of Integer)
        Get
            Return Me._col_CollectionTypeEnumID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_CollectionTypeEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CollectionTypeEnumID = value
                Me.SendPropertyChanged("col_CollectionTypeEnumID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DebitCreditEnumID", DbType:="Int NOT NULL")> _
    Public Property col_DebitCreditEnumID() As Integer
        Get
            Return Me._col_DebitCreditEnumID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_DebitCreditEnumID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DebitCreditEnumID = value
                Me.SendPropertyChanged("col_DebitCreditEnumID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DiscountPercent", DbType:="Money")> _
    Public Property col_DiscountPercent() As System.Nullable(Of Decimal)
        Get
            Return Me._col_DiscountPercent
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_DiscountPercent.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DiscountPercent = value
                Me.SendPropertyChanged("col_DiscountPercent")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NOT NULL, which is why the constructor never stores Nothing and uses a single space for a
    ''' missing event.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Event", DbType:="NVarChar(200) NOT NULL", CanBeNull:=False)> _
    Public Property col_Event() As String
        Get
            Return Me._col_Event
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Event, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Event = value
                Me.SendPropertyChanged("col_Event")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Item", DbType:="NVarChar(100)")> _
    Public Property col_Item() As String
        Get
            Return Me._col_Item
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Item, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Item = value
                Me.SendPropertyChanged("col_Item")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only two decimal places are stored, so finer quantities are rounded by the database while
    ''' the in-memory value keeps its full precision.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Number", DbType:="Decimal(8,2)")> _
    Public Property col_Number() As System.Nullable(Of Decimal)
        Get
            Return Me._col_Number
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_Number.Equals(value) = False) Then
                ' The hook runs before the change events and the write, so it captures the old
                ' value together with the new one.
                Me.Oncol_NumberChanging(value)
                Me.SendPropertyChanging()
                Me._col_Number = value
                Me.SendPropertyChanged("col_Number")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceCode", DbType:="NVarChar(15)")> _
    Public Property col_PriceCode() As String
        Get
            Return Me._col_PriceCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PriceCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceCode = value
                Me.SendPropertyChanged("col_PriceCode")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_RDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RefNo", DbType:="NVarChar(60)")> _
    Public Property col_RefNo() As String
        Get
            Return Me._col_RefNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_RefNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RefNo = value
                Me.SendPropertyChanged("col_RefNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TaxCode", DbType:="NVarChar(50)")> _
    Public Property col_TaxCode() As String
        Get
            Return Me._col_TaxCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_TaxCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TaxCode = value
                Me.SendPropertyChanged("col_TaxCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Four decimal places match the Math.Round(…, 4) applied to the rate in the gross-amount
    ''' properties.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TaxRate", DbType:="Decimal(18,4)")> _
    Public Property col_TaxRate() As System.Nullable(Of Decimal)
        Get
            Return Me._col_TaxRate
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_TaxRate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TaxRate = value
                Me.SendPropertyChanged("col_TaxRate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Text", DbType:="NVarChar(250)")> _
    Public Property col_Text() As String
        Get
            Return Me._col_Text
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Text, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Text = value
                Me.SendPropertyChanged("col_Text")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TaxAccountName", DbType:="NVarChar(50)")> _
    Public Property col_TaxAccountName() As String
        Get
            Return Me._col_TaxAccountName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_TaxAccountName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TaxAccountName = value
                Me.SendPropertyChanged("col_TaxAccountName")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TaxAccountNumber", DbType:="NVarChar(10)")> _
    Public Property col_TaxAccountNumber() As String
        Get
            Return Me._col_TaxAccountNumber
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_TaxAccountNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TaxAccountNumber = value
                Me.SendPropertyChanged("col_TaxAccountNumber")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_VoucherNo", DbType:="NVarChar(50)")> _
    Public Property col_VoucherNo() As String
        Get
            Return Me._col_VoucherNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_VoucherNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_VoucherNo = value
                Me.SendPropertyChanged("col_VoucherNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceRunningNumber", DbType:="Int")> _
    Public Property col_PriceRunningNumber() As System.Nullable(Of Integer)
        Get
            Return Me._col_PriceRunningNumber
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_PriceRunningNumber.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceRunningNumber = value
                Me.SendPropertyChanged("col_PriceRunningNumber")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceJournalID", DbType:="Int")> _
    Public Property col_PriceJournalID() As System.Nullable(Of Integer)
        Get
            Return Me._col_PriceJournalID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_PriceJournalID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceJournalID = value
                Me.SendPropertyChanged("col_PriceJournalID")
                ' The hook runs after the change notification and resets the cached
                ' JournalPriceItem.
                Me.Oncol_PriceJournalIDChanged()
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Barcode", DbType:="NVarChar(20)")> _
    Public Property col_Barcode() As String
        Get
            Return Me._col_Barcode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Barcode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Barcode = value
                Me.SendPropertyChanged("col_Barcode")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SaleItemGroupName", DbType:="NVarChar(50)")> _
    Public Property col_SaleItemGroupName() As String
        Get
            Return Me._col_SaleItemGroupName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SaleItemGroupName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SaleItemGroupName = value
                Me.SendPropertyChanged("col_SaleItemGroupName")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceIn", DbType:="Money")> _
    Public Property col_PriceIn() As System.Nullable(Of Decimal)
        Get
            Return Me._col_PriceIn
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_PriceIn.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceIn = value
                Me.SendPropertyChanged("col_PriceIn")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UnitPrice", DbType:="Money")> _
    Public Property col_UnitPrice() As System.Nullable(Of Decimal)
        Get
            Return Me._col_UnitPrice
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_UnitPrice.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UnitPrice = value
                Me.SendPropertyChanged("col_UnitPrice")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SaleItemID", DbType:="Int")> _
    Public Property col_SaleItemID() As System.Nullable(Of Integer)
        Get
            Return Me._col_SaleItemID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_SaleItemID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SaleItemID = value
                Me.SendPropertyChanged("col_SaleItemID")
                ' The hook resets the cached SaleItem after the new ID is stored.
                Me.Oncol_SaleItemIDChanged()
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceGroup", DbType:="NVarChar(50)")> _
    Public Property col_PriceGroup() As String
        Get
            Return Me._col_PriceGroup
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PriceGroup, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceGroup = value
                Me.SendPropertyChanged("col_PriceGroup")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CardID", DbType:="Int")> _
    Public Property col_CardID() As System.Nullable(Of Integer)
        Get
            Return Me._col_CardID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_CardID.Equals(value) = False) Then
                ' As with the other foreign keys, a loaded or assigned tbl_CreditCard blocks a
                ' direct change of the card ID.
                If Me._tbl_CreditCard.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_CardID = value
                Me.SendPropertyChanged("col_CardID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_GUID", DbType:="UniqueIdentifier")> _
    Public Property col_GUID() As System.Nullable(Of System.Guid)
        Get
            Return Me._col_GUID
        End Get
        Set(ByVal value As System.Nullable(Of System.Guid))
            If (Me._col_GUID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_GUID = value
                Me.SendPropertyChanged("col_GUID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AppliedEOCRate", DbType:="Int")> _
    Public Property col_AppliedEOCRate() As System.Nullable(Of Integer)
        Get
            Return Me._col_AppliedEOCRate
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_AppliedEOCRate.Equals(value) = False) Then
                ' The applied rate is the foreign key to tbl_RosterAppointment, which
                ' EOCRateAmount reads for its percentage.
                If Me._tbl_RosterAppointment.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AppliedEOCRate = value
                Me.SendPropertyChanged("col_AppliedEOCRate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MacroName", DbType:="NVarChar(50)")> _
    Public Property col_MacroName() As String
        Get
            Return Me._col_MacroName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_MacroName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MacroName = value
                Me.SendPropertyChanged("col_MacroName")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AdministratedByEnumID", DbType:="Int")> _
    Public Property col_AdministratedByEnumID() As System.Nullable(Of Integer)
        Get
            Return Me._col_AdministratedByEnumID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_AdministratedByEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AdministratedByEnumID = value
                Me.SendPropertyChanged("col_AdministratedByEnumID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Export rows reference this line through col_BillSubID; IsExported checks whether any of them
    ''' exist.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_BillSub_tbl_BillSubExport", Storage:="_tbl_BillSubExports", ThisKey:="col_ID", OtherKey:="col_BillSubID")> _
    Public Property tbl_BillSubExports() As EntitySet(Of tbl_BillSubExport)
        Get
            Return Me._tbl_BillSubExports
        End Get
        Set(ByVal value As EntitySet(Of tbl_BillSubExport))
            Me._tbl_BillSubExports.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_BillSub_tbl_PayTerminalTransactionLog", Storage:="_tbl_PayTerminalTransactionLogs", ThisKey:="col_ID", OtherKey:="col_BillSubID")> _
    Public Property tbl_PayTerminalTransactionLogs() As EntitySet(Of tbl_PayTerminalTransactionLog)
        Get
            Return Me._tbl_PayTerminalTransactionLogs
        End Get
        Set(ByVal value As EntitySet(Of tbl_PayTerminalTransactionLog))
            Me._tbl_PayTerminalTransactionLogs.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_CreditCard_tbl_BillSub", Storage:="_tbl_CreditCard", ThisKey:="col_CardID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_CreditCard() As tbl_CreditCard
        Get
            Return Me._tbl_CreditCard.Entity
        End Get
        Set(ByVal value As tbl_CreditCard)
            ' Standard association setter: it leaves the old card's collection, joins the new one
            ' and writes the key field directly, so the col_CardID setter and its guard are
            ' bypassed.
            Dim previousValue As tbl_CreditCard = Me._tbl_CreditCard.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_CreditCard.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_CreditCard.Entity = Nothing
                    previousValue.tbl_BillSubs.Remove(Me)
                End If
                Me._tbl_CreditCard.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_BillSubs.Add(Me)
                    Me._col_CardID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_CardID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_CreditCard")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_BillSub", Storage:="_tbl_User", ThisKey:="col_AccountUserID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(ByVal value As tbl_User)
            ' Assigning Nothing sets col_AccountUserID to 0, because the NOT NULL column cannot
            ' hold Nothing.
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_BillSubs.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_BillSubs.Add(Me)
                    Me._col_AccountUserID = value.col_ID
                Else
                    Me._col_AccountUserID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RosterAppointment_tbl_BillSub", Storage:="_tbl_RosterAppointment", ThisKey:="col_AppliedEOCRate", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_RosterAppointment() As tbl_RosterAppointment
        Get
            Return Me._tbl_RosterAppointment.Entity
        End Get
        Set(ByVal value As tbl_RosterAppointment)
            ' Assigning an appointment writes its ID into col_AppliedEOCRate; assigning Nothing
            ' clears it, which makes EOCRateAmount report 0 for lines that are not one-time rates.
            Dim previousValue As tbl_RosterAppointment = Me._tbl_RosterAppointment.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_RosterAppointment.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_RosterAppointment.Entity = Nothing
                    previousValue.tbl_BillSubs.Remove(Me)
                End If
                Me._tbl_RosterAppointment.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_BillSubs.Add(Me)
                    Me._col_AppliedEOCRate = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_AppliedEOCRate = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_RosterAppointment")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Bill_tbl_BillSub", Storage:="_tbl_Bill", ThisKey:="col_BillID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Bill() As tbl_Bill
        Get
            Return Me._tbl_Bill.Entity
        End Get
        Set(ByVal value As tbl_Bill)
            ' Moving a line to another bill removes it from the old bill's tbl_BillSubs and adds
            ' it to the new one; Nothing sets col_BillID to 0.
            Dim previousValue As tbl_Bill = Me._tbl_Bill.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Bill.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Bill.Entity = Nothing
                    previousValue.tbl_BillSubs.Remove(Me)
                End If
                Me._tbl_Bill.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_BillSubs.Add(Me)
                    Me._col_BillID = value.col_ID
                Else
                    Me._col_BillID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Bill")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        ' Every change sends the same empty-named argument, so listeners learn only that this
        ' entity is about to change, not which property.
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    Private Sub attach_tbl_BillSubExports(ByVal entity As tbl_BillSubExport)
        ' Attaching an export row raises PropertyChanging on this line and points the row back at
        ' it; detaching clears that pointer.
        Me.SendPropertyChanging()
        entity.tbl_BillSub = Me
    End Sub

    Private Sub detach_tbl_BillSubExports(ByVal entity As tbl_BillSubExport)
        Me.SendPropertyChanging()
        entity.tbl_BillSub = Nothing
    End Sub

    Private Sub attach_tbl_PayTerminalTransactionLogs(ByVal entity As tbl_PayTerminalTransactionLog)
        ' The same back-reference handling for payment terminal log rows as for export rows.
        Me.SendPropertyChanging()
        entity.tbl_BillSub = Me
    End Sub

    Private Sub detach_tbl_PayTerminalTransactionLogs(ByVal entity As tbl_PayTerminalTransactionLog)
        Me.SendPropertyChanging()
        entity.tbl_BillSub = Nothing
    End Sub

#End Region
End Class
