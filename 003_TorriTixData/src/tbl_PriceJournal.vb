' Maps one row of the dbo.tbl_PriceJournal table as a LINQ to SQL entity and computes prices from
' its three price parts: fee, medicine and equipment. The hand-written members come first.
' PriceIncludingTax and GetTotalAmount turn the net parts into a gross price using tax rates from
' the linked accounts. The Clinic* properties scale each part by the current user's clinic factor,
' taken from DataCache, and add tax at the rate of the default account for that kind. The mapped
' members follow: column properties, parent references and child sets. Each setter raises
' PropertyChanging before it writes and PropertyChanged after, so the data context can track
' edits, and OnSaving stamps the user and time before a write.
Imports System.ComponentModel
Imports System.Linq.Expressions
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Common
Imports Torritix.Security

''' <summary>
''' Inherits EntityBase, whose GetID, OnSaving and OnSaved hooks are overridden here. Implementing
''' INotifyPropertyChanging lets the LINQ to SQL change tracker wait to copy original values until a
''' setter announces a change through SendPropertyChanging.
''' </summary>
<TableAttribute(Name:="dbo.tbl_PriceJournal")>
Public Class tbl_PriceJournal
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged


    ''' <summary>
    ''' Returns the identity key. The key is generated by the database and only synced back after an
    ''' insert, so a new entity that has not been inserted yet reports 0, the Integer default.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Runs the base hook first, then stamps the audit columns. The stamp is written through the
    ''' public setters, so the change notifications fire and the tracker sees the row as modified
    ''' within the same save.
    ''' </summary>
    Public Overrides Sub OnSaving(pChangeAction As System.Data.Linq.ChangeAction)
        MyBase.OnSaving(pChangeAction)
        Select Case pChangeAction
            ' Only Insert and Update are stamped. A Delete, or any other change action, passes
            ' through without touching col_UserID or col_Udate.
            Case System.Data.Linq.ChangeAction.Insert, System.Data.Linq.ChangeAction.Update
                ' Overwrites any user ID and timestamp the caller set. Each write records
                ' User.UserId and the local clock from Now(), not a database time.
                col_UserID = User.UserId
                col_Udate = Now()
        End Select
    End Sub

    ''' <summary>
    ''' Runs after the base hook on each save of this row.
    ''' </summary>
    Public Overrides Sub OnSaved()
        MyBase.OnSaved()
        ' Calls DataCache.ResetJournalPrices once the row is stored. Other members of this class
        ' read price factors and accounts through DataCache, so keep this call in step with any
        ' change to how saved prices reach that cache.
        DataCache.ResetJournalPrices()
    End Sub

    ''' <summary>
    ''' Per-instance cache of the last looked-up tax rates for GetTotalAmount. Each rate field is
    ''' passed ByRef to GetTaxrateForAccount together with its account-ID field. Assigning Nothing
    ''' to a Decimal gives 0D.
    ''' </summary>
    Dim m_LastUsedTaxRate As Decimal = Nothing
    Dim m_LastUsedTaxrateFee As Decimal = Nothing
    Dim m_LastUsedTaxRateEquipment As Decimal = Nothing
    ''' <summary>
    ''' An account ID of 0 means nothing is cached yet. GetTaxrateForAccount then always looks the
    ''' rate up, and it never caches ID 0 because it returns early for that ID.
    ''' </summary>
    Dim m_lastUsedEquipmentAccountID As Integer = 0
    Dim m_LastUsedFeeAccountIDForTaxrate As Integer = 0
    Dim m_LastUsedMedicineAccountIDForTaxrate As Integer = 0
    ''' <summary>
    ''' Plain in-memory values behind the Enterprise*Price properties. They are not mapped columns
    ''' and raise no change events, so the data context does not save them and they start at 0 on
    ''' each new or reloaded instance.
    ''' </summary>
    Dim m_EnterpriseFeePrice As Decimal
    Dim m_EnterpriseMedicinePrice As Decimal
    Dim m_EnterpriseMaterialsPrice As Decimal

    ''' <summary>
    ''' Lazily filled by ClinicPriceFactor and kept for the life of this instance.
    ''' </summary>
    Dim m_ClinicPriceFactor As tbl_PriceFactor

    Private mMaterialsAccountTypeEnum As DevTypes.AccountKey
    Private mFeesAccountTypeEnum As DevTypes.AccountKey
    Private mMedicinesAccountTypeEnum As DevTypes.AccountKey

    ''' <summary>
    ''' Finds this row's price factor for the current user's clinic, looking first in the instance
    ''' field and otherwise in DataCache.GetPriceFactors.
    ''' </summary>
    Private ReadOnly Property ClinicPriceFactor() As tbl_PriceFactor
        Get
            If m_ClinicPriceFactor Is Nothing Then
                ' A factor matches only if its clinic ID is set, equals User.ClinicID and its
                ' col_PriceID equals this row's key. If several match, the first in cache order
                ' wins.
                m_ClinicPriceFactor = (From f In DataCache.GetPriceFactors() Where f.col_ClinicID.HasValue AndAlso f.col_ClinicID.Value = User.ClinicID AndAlso f.col_PriceID = col_ID).FirstOrDefault
            End If

            ' If no factor matched, the field stays Nothing, so the next access queries the cache
            ' again. Once a factor is found it is kept, even if User.ClinicID changes later.
            Return m_ClinicPriceFactor
        End Get
    End Property

    ''' <summary>
    ''' Gibt den Preis inklusive Steuern zurück.
    ''' </summary>
    ''' <value>The price including tax.</value>
    ''' <returns>Preis inkl. Steuern</returns>
    Public ReadOnly Property PriceIncludingTax() As Decimal
        Get
            ' Sums the three parts, each grossed up by the current rate of its account's tax
            ' group. A part with no price adds 0, and a part whose account or current rate cannot
            ' be found is added untaxed.
            Dim returnPrice As Decimal

            ' Every price and rate starts at 0. This lets the final formula run unchanged
            ' whichever parts or rates are missing.
            Dim medicinePrice As Decimal = 0D
            Dim medicineTax As Decimal = 0D
            Dim equipmentPrice As Decimal = 0D
            Dim equipmentTax As Decimal = 0D
            Dim feePrice As Decimal = 0D
            Dim feeTax As Decimal = 0D

            ' A fresh data context is opened on each read of this property. It is used only to
            ' find a default account when the row's own account reference is empty, and it is
            ' disposed when the Using block ends.
            Using dbContext As New TorriTixDataContext

                'Fee-Tax
                If col_PriceFee.HasValue Then
                    ' Reset for each part, so a lookup in one block cannot carry an account into
                    ' the next.
                    Dim account As tbl_Account = Nothing

                    ' The fee part's tax comes from tbl_Account, the reference keyed on
                    ' col_AccountIDFee.
                    feePrice = col_PriceFee.Value
                    ' With no linked fee account, the query below takes the first account whose
                    ' key enum and default flag, compared by absolute value, mark it as the
                    ' default Fees account.
                    If Me.tbl_Account Is Nothing Then
                        'requery with active context
                        account = (From a As tbl_Account In dbContext.tbl_Accounts Where Math.Abs(a.col_AccountKeyEnumID) = DevTypes.AccountKey.Fees AndAlso Math.Abs(a.col_IsDefaultAccount) = 1).FirstOrDefault
                    Else
                        ' The linked account was loaded through this entity's own context, not
                        ' through dbContext.
                        account = Me.tbl_Account
                    End If

                    ' With no account at all, feeTax stays 0 and the fee is added at its net
                    ' value.
                    If account IsNot Nothing Then

                        ' An account without a tax group also leaves the rate at 0.
                        If account.tbl_TaxGroup IsNot Nothing Then
                            ' The current period is the one with no col_ValidTo, that is, still
                            ' open-ended. If several are open, the first in the collection's order
                            ' is used.
                            Dim taxGroupPeriod = (From p As tbl_TaxGroupPeriod In account.tbl_TaxGroup.tbl_TaxGroupPeriods Where Not p.col_ValidTo.HasValue).FirstOrDefault
                            ' col_Rate is a percentage: 8 means 8 %.
                            If taxGroupPeriod IsNot Nothing Then feeTax = taxGroupPeriod.col_Rate
                        End If
                    End If
                End If

                'Equipment-Tax
                If col_PriceEquipment.HasValue Then
                    ' Same steps as the fee block, but for the equipment part.
                    Dim account As tbl_Account = Nothing

                    ' The equipment part uses tbl_Account2, the reference keyed on
                    ' col_AccountIDEquipment.
                    equipmentPrice = col_PriceEquipment.Value
                    ' Without a linked equipment account, the default Equipment account is looked
                    ' up through the fresh context.
                    If Me.tbl_Account2 Is Nothing Then
                        account = (From a As tbl_Account In dbContext.tbl_Accounts Where Math.Abs(a.col_AccountKeyEnumID) = DevTypes.AccountKey.Equipment AndAlso Math.Abs(a.col_IsDefaultAccount) = 1).FirstOrDefault
                    Else
                        ' Otherwise the account already attached to this row is used.
                        account = Me.tbl_Account2
                    End If
                    ' No account, no tax group or no open period leaves equipmentTax at 0.
                    If account IsNot Nothing Then
                        If account.tbl_TaxGroup IsNot Nothing Then
                            ' Takes the open-ended period, as in the fee block.
                            Dim taxGroupPeriod = (From p As tbl_TaxGroupPeriod In account.tbl_TaxGroup.tbl_TaxGroupPeriods Where Not p.col_ValidTo.HasValue).FirstOrDefault
                            ' Rate in percent, applied in the formula below.
                            If taxGroupPeriod IsNot Nothing Then equipmentTax = taxGroupPeriod.col_Rate
                        End If
                    End If
                End If

                'Medicine-Tax
                If col_PriceMedicine.HasValue Then
                    ' Same steps again, for the medicine part.
                    Dim account As tbl_Account = Nothing

                    ' The medicine part uses tbl_Account1, the reference keyed on
                    ' col_AccountIDMedicine.
                    medicinePrice = col_PriceMedicine.Value
                    ' Without a linked medicine account, the default Medicine account is looked up
                    ' through the fresh context.
                    If Me.tbl_Account1 Is Nothing Then
                        account = (From a As tbl_Account In dbContext.tbl_Accounts Where Math.Abs(a.col_AccountKeyEnumID) = DevTypes.AccountKey.Medicine AndAlso Math.Abs(a.col_IsDefaultAccount) = 1).FirstOrDefault
                    Else
                        ' Otherwise the account attached to this row is used.
                        account = Me.tbl_Account1
                    End If

                    ' A missing account, tax group or open period leaves medicineTax at 0.
                    If account IsNot Nothing Then
                        If account.tbl_TaxGroup IsNot Nothing Then
                            ' Open-ended period again; its rate is a percentage.
                            Dim taxGroupPeriod = (From p As tbl_TaxGroupPeriod In account.tbl_TaxGroup.tbl_TaxGroupPeriods Where Not p.col_ValidTo.HasValue).FirstOrDefault
                            If taxGroupPeriod IsNot Nothing Then medicineTax = taxGroupPeriod.col_Rate
                        End If
                    End If
                End If

                ' Each part is multiplied by 1 plus its rate over 100. Example: medicine 10 at 8
                ' gives 10.8, equipment unset gives 0, fee 50 at 0 gives 50, so the total is 60.8.
                ' Nothing is rounded, so Money-scale inputs can produce more decimal places.
                returnPrice = medicinePrice * (1 + (medicineTax / 100)) + equipmentPrice * (1 + (equipmentTax / 100)) + feePrice * (1 + (feeTax / 100))
                ' Returning inside the Using still disposes the context before the caller gets the
                ' value.
                Return returnPrice
            End Using
        End Get
    End Property

    ''' <summary>
    ''' Works back from the stored col_PriceIncludingTax to a net price by removing the equipment
    ''' account's current tax rate. Only that one rate is used, whatever the fee and medicine parts
    ''' are.
    ''' </summary>
    Public ReadOnly Property GetDiscretePriceExcludingTax() As Decimal
        Get

            ' Stays 0 unless the lookup below finds an account.
            Dim equipmentPrice As Decimal = 0D

            ' Stays 0 unless the account has a tax group with an open-ended period.
            Dim equipmentTax As Decimal = 0D

            Dim returnPrice As Decimal

            ' As in PriceIncludingTax, the fresh context serves only the fallback query and is
            ' closed before the arithmetic.
            Using dbContext As New TorriTixDataContext
                ' The rate lookup depends on whether col_AccountIDEquipment is set, not on whether
                ' an equipment price exists.
                If col_AccountIDEquipment.HasValue Then
                    Dim account As tbl_Account = Nothing
                    ' An empty equipment reference falls back to the default Equipment account
                    ' found through the fresh context.
                    If Me.tbl_Account2 Is Nothing Then
                        ' Matches key enum and default flag by absolute value and takes the first
                        ' result.
                        account = (From a As tbl_Account In dbContext.tbl_Accounts Where Math.Abs(a.col_AccountKeyEnumID) = DevTypes.AccountKey.Equipment AndAlso Math.Abs(a.col_IsDefaultAccount) = 1).FirstOrDefault
                    Else
                        ' Otherwise the linked equipment account is used.
                        account = Me.tbl_Account2
                    End If

                    ' No account leaves the rate at 0, which makes the stored price come back
                    ' unchanged below.
                    If account IsNot Nothing Then

                        If account.tbl_TaxGroup IsNot Nothing Then
                            ' Uses the period with no col_ValidTo, the same rule as
                            ' PriceIncludingTax.
                            Dim taxGroupPeriod = (From p As tbl_TaxGroupPeriod In account.tbl_TaxGroup.tbl_TaxGroupPeriods Where Not p.col_ValidTo.HasValue).FirstOrDefault
                            ' Rate as a percentage.
                            If taxGroupPeriod IsNot Nothing Then equipmentTax = taxGroupPeriod.col_Rate
                        End If
                    End If
                End If
            End Using

            ' With no stored gross price there is nothing to divide.
            If Not col_PriceIncludingTax.HasValue Then
                ' Nothing in a Decimal function returns 0D, so the caller gets 0, not an empty
                ' value.
                Return Nothing
            End If

            ' A zero rate returns the stored value as is and skips the division.
            If equipmentTax = 0 Then
                Return col_PriceIncludingTax.Value
            End If

            ' Divides out the rate. Example: stored 108 with a rate of 8 gives 108 / 1.08 = 100.
            returnPrice = col_PriceIncludingTax.Value / (1 + (equipmentTax / 100))

            Return returnPrice

        End Get
    End Property

    ''' <summary>
    ''' Returns the tax rate for an account ID and caches it in the caller's fields, passed ByRef,
    ''' so repeated GetTotalAmount calls on the same accounts skip the lookup. Each price part has
    ''' its own pair of fields, so the three caches do not overwrite one another.
    ''' </summary>
    Private Function GetTaxrateForAccount(ByVal pAccountID As Integer,
                                          ByRef pLastUsedAccountIDForTaxrate As Integer,
                                          ByRef pLastUsedTaxrate As Decimal) As Decimal
        ' Filled only when a fresh lookup is needed.
        Dim _accountInfo As AccountInfo
        ' Account ID 0, which is also what callers pass for an unset ID, gives 0D: the part is
        ' taxed at 0 % and the cache is left untouched.
        If pAccountID = 0 Then Return Nothing

        ' Looks the rate up again only when nothing is cached or the ID has changed. Example: a
        ' first call with 12 looks the rate up and caches 12; a second call with 12 returns the
        ' cached rate; a call with 15 looks it up again.
        If pLastUsedAccountIDForTaxrate = 0 OrElse Not pAccountID = pLastUsedAccountIDForTaxrate Then
            ' The lookup goes through the GetAccountInfo method of the fee account reference for
            ' whichever ID is passed. That reference must be set even when the medicine or
            ' equipment rate is wanted.
            _accountInfo = Me.tbl_Account.GetAccountInfo(pAccountID)
            ' Records which account the cached rate belongs to, in the caller's field.
            pLastUsedAccountIDForTaxrate = pAccountID
            ' Stores the fresh rate in the caller's field, which also becomes the return value.
            pLastUsedTaxrate = _accountInfo.col_TaxRate
        End If
        ' Returns the cached or fresh rate.
        Return pLastUsedTaxrate
    End Function

    ''' <summary>
    ''' Adds the three parts, each taxed by default at the rate GetTaxrateForAccount reports for the
    ''' part's own account ID. Passing False returns the plain net sum.
    ''' </summary>
    Public Function GetTotalAmount(Optional ByVal pInclusiveTax As Boolean = True) As Decimal
        ' Nothing on a Decimal is 0D, so when pInclusiveTax is False every rate stays 0 and each
        ' factor in the sum is 100/100.
        Dim medicineTax As Decimal = Nothing
        Dim feeTax As Decimal = Nothing
        Dim equipmentTax As Decimal = Nothing

        ' Rates are read only for a gross total. Each part passes its own pair of cache fields.
        If pInclusiveTax Then
            ' An unset medicine account ID is passed as 0, which GetTaxrateForAccount answers with
            ' 0.
            medicineTax = GetTaxrateForAccount(col_AccountIDMedicine.GetValueOrDefault(0), m_LastUsedMedicineAccountIDForTaxrate, m_LastUsedTaxRate)
            ' The fee rate uses its own cache pair.
            feeTax = GetTaxrateForAccount(col_AccountIDFee.GetValueOrDefault(0), m_LastUsedFeeAccountIDForTaxrate, m_LastUsedTaxrateFee)
            ' The equipment rate uses its own cache pair.
            equipmentTax = GetTaxrateForAccount(col_AccountIDEquipment.GetValueOrDefault(0), m_lastUsedEquipmentAccountID, m_LastUsedTaxRateEquipment)
        End If

        ' Each part is price × (100 + rate) / 100, and an unset price counts as 0. Example:
        ' medicine 20 at 10 gives 22, fee 30 at 0 gives 30, equipment unset gives 0, total 52.
        ' These rates come from account info, not from the tax-group periods PriceIncludingTax
        ' reads.
        Return (col_PriceMedicine.GetValueOrDefault(Decimal.Zero) * (100 + medicineTax)) / 100 + _
                (col_PriceFee.GetValueOrDefault(Decimal.Zero) * (100 + feeTax)) / 100 + _
                (col_PriceEquipment.GetValueOrDefault(Decimal.Zero) * (100 + equipmentTax)) / 100
    End Function

    ''' <summary>
    ''' The display text is the price text. On a new entity whose col_PriceText has not been set
    ''' this is Nothing.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return col_PriceText
    End Function

    ''' <summary>
    ''' Holds whatever the caller assigns. Nothing in this class computes it or reads it back.
    ''' </summary>
    Public Property EnterpriseFeePrice() As Decimal
        Get
            Return m_EnterpriseFeePrice
        End Get
        Set(ByVal value As Decimal)
            ' A plain field write with no change notification.
            m_EnterpriseFeePrice = value
        End Set
    End Property

    ''' <summary>
    ''' Same in-memory holder for the medicine figure.
    ''' </summary>
    Public Property EnterpriseMedicinePrice() As Decimal
        Get
            Return m_EnterpriseMedicinePrice
        End Get
        Set(ByVal value As Decimal)
            ' A plain field write with no change notification.
            m_EnterpriseMedicinePrice = value
        End Set
    End Property


    ''' <summary>
    ''' Same in-memory holder for the materials figure.
    ''' </summary>
    Public Property EnterpriseMaterialsPrice() As Decimal
        Get
            Return m_EnterpriseMaterialsPrice
        End Get
        Set(ByVal value As Decimal)
            ' A plain field write with no change notification.
            m_EnterpriseMaterialsPrice = value
        End Set
    End Property


    ''' <summary>
    ''' The equipment price scaled by the clinic factor's col_Material, read as a percentage, so 100
    ''' leaves the price unchanged.
    ''' </summary>
    Public ReadOnly Property ClinicMaterialPrice() As Decimal
        Get
            ' The default factor is 100, so a row with no clinic factor keeps its list price.
            Dim factor As Decimal = 100D
            Dim returnPrice As Decimal

            If col_PriceEquipment.HasValue Then
                ' Reading ClinicPriceFactor may query DataCache on first use.
                If ClinicPriceFactor IsNot Nothing Then
                    ' The factor row's value replaces the 100 default.
                    factor = ClinicPriceFactor.col_Material
                End If
                ' Example: price 40 with factor 150 gives 40 × 150 / 100 = 60. A factor of 0 gives
                ' 0.
                returnPrice = (col_PriceEquipment.Value * factor) / 100D
            Else
                ' With no equipment price the result is 0, and the factor is not consulted.
                returnPrice = Decimal.Zero
            End If
            Return returnPrice
        End Get
    End Property

    ''' <summary>
    ''' The fee price scaled by the clinic factor's col_Fee, read as a percentage.
    ''' </summary>
    Public ReadOnly Property ClinicFeePrice() As Decimal
        Get
            ' 100 means unchanged when the clinic has no factor row.
            Dim factor As Decimal = 100D
            Dim returnPrice As Decimal

            ' Skips the factor lookup when there is no fee price.
            If col_PriceFee.HasValue Then
                If ClinicPriceFactor IsNot Nothing Then
                    ' Replaces the 100 default with the clinic's fee percentage.
                    factor = ClinicPriceFactor.col_Fee
                End If
                ' Example: fee 80 with factor 90 gives 72.
                returnPrice = (col_PriceFee.Value * factor) / 100D
            Else
                ' No fee price gives 0.
                returnPrice = Decimal.Zero
            End If

            Return returnPrice
        End Get
    End Property

    ''' <summary>
    ''' The medicine price scaled by the clinic factor's col_Medicine, read as a percentage.
    ''' </summary>
    Public ReadOnly Property ClinicMedicinePrice() As Decimal
        Get
            ' 100 means unchanged when the clinic has no factor row.
            Dim factor As Decimal = 100D
            Dim returnPrice As Decimal

            ' Skips the factor lookup when there is no medicine price.
            If col_PriceMedicine.HasValue Then
                If ClinicPriceFactor IsNot Nothing Then
                    ' Replaces the 100 default with the clinic's medicine percentage.
                    factor = ClinicPriceFactor.col_Medicine
                End If
                ' Example: medicine 12.50 with factor 120 gives 15.
                returnPrice = (col_PriceMedicine.Value * factor) / 100D
            Else
                ' No medicine price gives 0.
                returnPrice = Decimal.Zero
            End If

            Return returnPrice
        End Get
    End Property

    ''' <summary>
    ''' Steuer für Materialien
    ''' </summary>

    Private mTaxRateMaterials As Decimal?

    ''' <summary>
    ''' Lazily finds and caches the tax rate of the default Equipment account, used by
    ''' ClinicMaterialPriceWithTax. Once set, the cached value is kept for the life of this
    ''' instance.
    ''' </summary>
    Private ReadOnly Property DefaultTaxRateMaterials() As Decimal
        Get
            ' Looks the rate up only while nothing is cached.
            If Not mTaxRateMaterials.HasValue Then

                ' Reads accounts from DataCache and takes the first one flagged default (any
                ' non-zero flag) whose key enum is Equipment. Unlike PriceIncludingTax, this
                ' compares without Math.Abs.
                Dim account = (From a As tbl_Account In DataCache.GetAccounts
                               Where a.col_IsDefaultAccount <> 0 AndAlso a.col_AccountKeyEnumID = DevTypes.AccountKey.Equipment).FirstOrDefault

                ' With no such account, the code falls through to the table-wide fallback below.
                If account IsNot Nothing Then

                    If account.tbl_TaxGroup IsNot Nothing Then

                        ' Takes the period with the highest col_ID in this account's tax group;
                        ' validity dates are not checked here.
                        Dim maxTaxGroupPeriod = (From t In account.tbl_TaxGroup.tbl_TaxGroupPeriods Order By t.col_ID Descending).FirstOrDefault

                        ' A found period fixes the cached rate.
                        If maxTaxGroupPeriod IsNot Nothing Then mTaxRateMaterials = maxTaxGroupPeriod.col_Rate

                    End If

                End If

                ' Reached when the account, its tax group or its periods gave no rate.
                If Not mTaxRateMaterials.HasValue Then

                    ' Opens a separate data context just for the fallback and disposes it
                    ' afterwards.
                    Using db = New TorriTixDataContext

                        ' Falls back to the tax group period with the highest col_ID in the whole
                        ' table, whatever its group.
                        mTaxRateMaterials = (From t In db.tbl_TaxGroupPeriods Order By t.col_ID Descending).FirstOrDefault.col_Rate

                    End Using

                End If

            End If

            ' Returns the cached rate, or 0 if the field somehow still holds no value.
            Return mTaxRateMaterials.GetValueOrDefault(Decimal.Zero)

        End Get
    End Property

    ''' <summary>
    ''' Cache for DefaultTaxRateFees; stays empty until the first read.
    ''' </summary>
    Private mTaxRateFees As Decimal?

    ''' <summary>
    ''' Finds and caches the rate of the default Fees account, by the same steps as the materials
    ''' rate.
    ''' </summary>
    Private ReadOnly Property DefaultTaxRateFees() As Decimal
        Get
            ' Only the first read, or a read after an unsuccessful lookup, does any work.
            If Not mTaxRateFees.HasValue Then

                ' First account in DataCache with a non-zero default flag and the Fees key enum.
                Dim account = (From a As tbl_Account In DataCache.GetAccounts
                                Where a.col_IsDefaultAccount <> 0 AndAlso a.col_AccountKeyEnumID = DevTypes.AccountKey.Fees).FirstOrDefault

                ' Without that account, the fallback below supplies the rate.
                If account IsNot Nothing Then

                    If account.tbl_TaxGroup IsNot Nothing Then

                        ' Highest-col_ID period of the account's tax group.
                        Dim maxTaxGroupPeriod = (From t In account.tbl_TaxGroup.tbl_TaxGroupPeriods Order By t.col_ID Descending).FirstOrDefault

                        ' Caches that period's rate.
                        If maxTaxGroupPeriod IsNot Nothing Then mTaxRateFees = maxTaxGroupPeriod.col_Rate

                    End If

                End If

                ' Fallback when the account path gave nothing.
                If Not mTaxRateFees.HasValue Then

                    ' Separate context, disposed when the Using block ends.
                    Using db = New TorriTixDataContext

                        ' Highest-col_ID period across all tax groups.
                        mTaxRateFees = (From t In db.tbl_TaxGroupPeriods Order By t.col_ID Descending).FirstOrDefault.col_Rate

                    End Using

                End If

            End If

            ' Cached rate, or 0 when none was set.
            Return mTaxRateFees.GetValueOrDefault(Decimal.Zero)

        End Get
    End Property

    ''' <summary>
    ''' Cache for DefaultTaxRateMedicines, also read by PurchasingPriceWithTax.
    ''' </summary>
    Private mTaxRateMedicines As Decimal?

    ''' <summary>
    ''' Finds and caches the rate of the default Medicine account, by the same steps as the other
    ''' two default rates.
    ''' </summary>
    Private ReadOnly Property DefaultTaxRateMedicines() As Decimal
        Get
            ' Skips the lookup once a rate is cached.
            If Not mTaxRateMedicines.HasValue Then

                ' First account in DataCache with a non-zero default flag and the Medicine key
                ' enum.
                Dim account = (From a As tbl_Account In DataCache.GetAccounts
                               Where a.col_IsDefaultAccount <> 0 AndAlso a.col_AccountKeyEnumID = DevTypes.AccountKey.Medicine).FirstOrDefault

                ' Without that account, the fallback below supplies the rate.
                If account IsNot Nothing Then

                    If account.tbl_TaxGroup IsNot Nothing Then

                        ' Highest-col_ID period of that account's tax group.
                        Dim maxTaxGroupPeriod = (From t In account.tbl_TaxGroup.tbl_TaxGroupPeriods Order By t.col_ID Descending).FirstOrDefault

                        ' Caches that period's rate.
                        If maxTaxGroupPeriod IsNot Nothing Then mTaxRateMedicines = maxTaxGroupPeriod.col_Rate

                    End If

                End If

                ' Fallback when the account path gave nothing.
                If Not mTaxRateMedicines.HasValue Then

                    ' Separate context, disposed after the query.
                    Using db = New TorriTixDataContext

                        ' Highest-col_ID period across all tax groups.
                        mTaxRateMedicines = (From t In db.tbl_TaxGroupPeriods Order By t.col_ID Descending).FirstOrDefault.col_Rate

                    End Using

                End If

            End If

            ' Cached rate, or 0 when none was set.
            Return mTaxRateMedicines.GetValueOrDefault(Decimal.Zero)

        End Get
    End Property

    ''' <summary>
    ''' Preis für Material mit Steuern
    ''' </summary>
    ''' <remarks>=Material*(1+Steuer)</remarks>
    Public ReadOnly Property ClinicMaterialPriceWithTax() As Decimal
        Get
            ' The clinic-scaled equipment price plus the default Equipment rate. Example: 60 at
            ' rate 8 gives 60 × 108 / 100 = 64.8.
            Return (ClinicMaterialPrice * (100 + DefaultTaxRateMaterials)) / 100
        End Get
    End Property

    ''' <summary>
    ''' The clinic-scaled fee plus the default Fees rate, not the rate of this row's own fee
    ''' account.
    ''' </summary>
    Public ReadOnly Property ClinicFeePriceWithTax() As Decimal
        Get
            ' Example: 72 at rate 0 stays 72; at rate 10 it becomes 79.2.
            Return (ClinicFeePrice * (100 + DefaultTaxRateFees)) / 100
        End Get
    End Property

    ''' <summary>
    ''' The clinic-scaled medicine price plus the default Medicine rate.
    ''' </summary>
    Public ReadOnly Property ClinicMedicinePriceWithTax() As Decimal
        Get
            ' Example: 15 at rate 2.5 gives 15.375; the result is not rounded.
            Return (ClinicMedicinePrice * (100 + DefaultTaxRateMedicines)) / 100
        End Get
    End Property

    ''' <summary>
    ''' Total (Fee+Material+Medikament) ohne MwSt. (Faktoren der Tierklinik miteinbezogen)
    ''' </summary>
    Public ReadOnly Property ClinicPriceTotal() As Decimal
        Get
            ' Each part is 0 when its price is unset, so a row with only a fee totals just the
            ' scaled fee.
            Return ClinicMedicinePrice + ClinicFeePrice + ClinicMaterialPrice
        End Get
    End Property


    ''' <summary>
    ''' Total (Fee+Material+Medikament) mit MwSt. (Faktoren der Tierklinik miteinbezogen)
    ''' </summary>
    Public ReadOnly Property ClinicPriceTotalWithTax() As Decimal
        Get
            ' Sums the three taxed parts, each taxed at its kind's default rate. Example: 64.8 +
            ' 72 + 15.375 = 152.175. This can differ from PriceIncludingTax, which uses the row's
            ' own accounts and no clinic factors.
            Return ClinicMedicinePriceWithTax + ClinicFeePriceWithTax + ClinicMaterialPriceWithTax
        End Get
    End Property

    ''' <summary>
    ''' Purchasing Price With Tax.
    ''' </summary>
    Public ReadOnly Property PurchasingPriceWithTax() As Decimal
        Get
            ' With no purchasing price the result is 0.
            If col_PurchasingPrice.HasValue Then
                ' Grosses up the purchasing price with the default Medicine rate for any row.
                ' Example: 50 at rate 8 gives 54.
                Return (col_PurchasingPrice.Value * (100D + DefaultTaxRateMedicines)) / 100D
            Else
                Return Decimal.Zero
            End If
        End Get
    End Property

    ''' <summary>
    ''' The key enum of the account whose ID is in col_AccountIDEquipment, looked up in
    ''' DataCache.GetAccounts.
    ''' </summary>
    Public ReadOnly Property AccountTypeEnumMaterials() As DevTypes.AccountKey
        Get
            If col_AccountIDEquipment.HasValue Then
                ' The account is matched by ID in the cached list and its col_AccountKeyEnumID is
                ' cast to DevTypes.AccountKey.
                Return CType(DataCache.GetAccounts.Where(Function(a) a.col_ID = col_AccountIDEquipment.Value).FirstOrDefault.col_AccountKeyEnumID, DevTypes.AccountKey)
            Else
                ' An unset ID gives the enum value 0.
                Return CType(0, DevTypes.AccountKey)
            End If
        End Get
    End Property

    ''' <summary>
    ''' The same lookup for the fee account ID.
    ''' </summary>
    Public ReadOnly Property AccountTypeEnumFees() As DevTypes.AccountKey
        Get
            If col_AccountIDFee.HasValue Then
                ' Matches col_AccountIDFee in the cached account list.
                Return CType(DataCache.GetAccounts.Where(Function(a) a.col_ID = col_AccountIDFee.Value).FirstOrDefault.col_AccountKeyEnumID, DevTypes.AccountKey)
            Else
                ' An unset fee account ID gives the enum value 0.
                Return CType(0, DevTypes.AccountKey)
            End If
        End Get
    End Property

    ''' <summary>
    ''' The same lookup for the medicine account ID.
    ''' </summary>
    Public ReadOnly Property AccountTypeEnumMedicines() As DevTypes.AccountKey
        Get
            If col_AccountIDMedicine.HasValue Then
                ' Matches col_AccountIDMedicine in the cached account list.
                Return CType(DataCache.GetAccounts.Where(Function(a) a.col_ID = col_AccountIDMedicine.Value).FirstOrDefault.col_AccountKeyEnumID, DevTypes.AccountKey)
            Else
                ' An unset medicine account ID gives the enum value 0.
                Return CType(0, DevTypes.AccountKey)
            End If
        End Get
    End Property

    ''' <summary>
    ''' One shared, read-only set of args with an empty property name serves every PropertyChanging
    ''' event, so announcing a change allocates nothing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Backing fields for the mapped columns. Each Column attribute below names its field as
    ''' Storage, so the data context reads and writes these fields directly when it loads and saves
    ''' the row, without going through the setters.
    ''' </summary>
    Private _col_ID As Integer
    ''' <summary>
    ''' Set directly by the tbl_Account setter, as well as through col_AccountIDFee.
    ''' </summary>
    Private _col_AccountIDFee As Nullable(Of Integer)
    Private _col_AnimalSpeciesID As Nullable(Of Integer)
    Private _col_DepartmentID As Nullable(Of Integer)
    Private _col_UserID As Nullable(Of Integer)
    Private _col_BillText As String
    Private _col_PointFee As Nullable(Of Decimal)
    Private _col_PriceFee As Nullable(Of Decimal)
    Private _col_PriceText As String
    Private _col_PriceGroupID As Nullable(Of Integer)
    ''' <summary>
    ''' Set directly by the tbl_Account1 setter.
    ''' </summary>
    Private _col_AccountIDMedicine As Nullable(Of Integer)
    ''' <summary>
    ''' Set directly by the tbl_Account2 setter.
    ''' </summary>
    Private _col_AccountIDEquipment As Nullable(Of Integer)
    Private _col_PriceMedicine As Nullable(Of Decimal)
    Private _col_PriceEquipment As Nullable(Of Decimal)
    Private _col_PointMedicine As Nullable(Of Decimal)
    Private _col_PointEquipment As Nullable(Of Decimal)
    Private _col_IsJustUsedInPriceCollection As Nullable(Of Integer)
    Private _col_ImplyDeadAnimal As Nullable(Of Integer)
    Private _col_PriceCode As String
    Private _col_PriceJournalTypeEnumID As Nullable(Of Integer)
    Private _col_TriggerTemplateId As Nullable(Of Integer)
    ''' <summary>
    ''' The stored gross price that GetDiscretePriceExcludingTax reads. Nothing in this class keeps
    ''' it in step with the computed PriceIncludingTax property.
    ''' </summary>
    Private _col_PriceIncludingTax As Nullable(Of Decimal)
    Private _col_Udate As Nullable(Of Date)
    Private _col_ChangeGenderTo As Nullable(Of Integer)
    Private _col_PriceFeeIncludingTax As Nullable(Of Decimal)
    Private _col_PriceMedicineIncludingTax As Nullable(Of Decimal)
    Private _col_PriceEquipmentIncludingTax As Nullable(Of Decimal)
    Private _col_RDate As Nullable(Of Date)
    Private _col_AddOnPercentOfTotal As Nullable(Of Decimal)
    Private _col_Comment As String
    Private _col_PreventUserDiscount As Boolean
    Private _col_VisibilityTypeEnumID As Integer
    Private _col_Barcode As String
    Private _col_BarcodeSupplierPart As String
    Private _col_PartnerID As Nullable(Of Integer)
    Private _col_ItemNo As String
    Private _col_SupplierID As Nullable(Of Integer)
    Private _col_PurchasingPrice As Nullable(Of Decimal)
    Private _col_PriceHeadlineIDFee As Nullable(Of Integer)
    Private _col_PriceHeadlineIDMedicine As Nullable(Of Integer)
    Private _col_PriceHeadlineIDEquipment As Nullable(Of Integer)
    Private _col_ArticleGroup As String
    Private _col_IsDeleted As Boolean
    Private _col_NotForClinics As String
    Private _col_PurchasingPricePerUnit As Nullable(Of Decimal)
    Private _col_PurchasingQuantity As Nullable(Of Integer)
    Private _col_ClinicEditable As Boolean
    Private _col_IsEOCSusceptible As Boolean
    Private _col_PharmacyUpdated As Nullable(Of Date)
    Private _col_InternalNumber As String

    ''' <summary>
    ''' Child collections, one per table whose rows point back at this price journal. Each is
    ''' created in the constructor with attach and detach callbacks.
    ''' </summary>
    Private _tbl_AutomaticDebitationPriceJournals As EntitySet(Of tbl_AutomaticDebitationPriceJournal)
    Private _tbl_CollectionJournalPrices As EntitySet(Of tbl_CollectionJournalPrice)
    Private _tbl_LabAnalysis As EntitySet(Of tbl_LabAnalysi)
    Private _tbl_LabBasicCharges As EntitySet(Of tbl_LabBasicCharge)
    Private _tbl_LabProfiles As EntitySet(Of tbl_LabProfile)
    Private _tbl_MedicinePrices As EntitySet(Of tbl_MedicinePrice)
    Private _tbl_RadExaminationPriceJournals As EntitySet(Of tbl_RadExaminationPriceJournal)
    Private _tbl_RadModalities As EntitySet(Of tbl_RadModality)
    Private _tbl_ReminderPriceJournals As EntitySet(Of tbl_ReminderPriceJournal)
    Private _tbl_HospitaliseTreatmentPlans As EntitySet(Of tbl_HospitaliseTreatmentPlan)
    Private _tbl_InventoryUnits As EntitySet(Of tbl_InventoryUnit)
    Private _tbl_JournalPriceClinicFactors As EntitySet(Of tbl_JournalPriceClinicFactor)
    Private _tbl_PriceFactors As EntitySet(Of tbl_PriceFactor)
    Private _tbl_MedicineAdmins As EntitySet(Of tbl_MedicineAdmin)
    Private _tbl_RosterAppointments As EntitySet(Of tbl_RosterAppointment)
    Private _tbl_MedicinePackages As EntitySet(Of tbl_MedicinePackage)
    Private _tbl_HospitaliseTreatmentPlanTemplates As EntitySet(Of tbl_HospitaliseTreatmentPlanTemplate)

    ''' <summary>
    ''' Parent references, one per foreign key. An EntityRef is a structure, so its default value is
    ''' an unloaded reference, not Nothing.
    ''' </summary>
    Private _tbl_Account As EntityRef(Of tbl_Account)
    Private _tbl_AnimalSpecy As EntityRef(Of tbl_AnimalSpecy)
    Private _tbl_Department As EntityRef(Of tbl_Department)
    Private _tbl_Partner As EntityRef(Of tbl_Partner)
    Private _tbl_StoreSupplier As EntityRef(Of tbl_StoreSupplier)
    Private _tbl_Account1 As EntityRef(Of tbl_Account)
    Private _tbl_Account2 As EntityRef(Of tbl_Account)
    Private _tbl_AnimalInactive As EntityRef(Of tbl_AnimalInactive)
    Private _tbl_AnimalSex As EntityRef(Of tbl_AnimalSex)
    Private _tbl_AnimalSpecy1 As EntityRef(Of tbl_AnimalSpecy)
    Private _tbl_PriceGroup As EntityRef(Of tbl_PriceGroup)
    Private _tbl_PriceHeadline As EntityRef(Of tbl_PriceHeadline)
    Private _tbl_PriceHeadline1 As EntityRef(Of tbl_PriceHeadline)
    Private _tbl_PriceHeadline2 As EntityRef(Of tbl_PriceHeadline)
    Private _tbl_RTFTemplateMetaData As EntityRef(Of tbl_RTFTemplateMetaData)

    ''' <summary>
    ''' Wires each child set to its attach and detach callbacks, so adding or removing a child
    ''' updates that child's back-reference to this row.
    ''' </summary>
    Public Sub New()
        ' Base construction runs before the sets and references are set up.
        MyBase.New()
        ' The first callback runs when a row is added to the set, the second when one is removed.
        Me._tbl_AutomaticDebitationPriceJournals = New EntitySet(Of tbl_AutomaticDebitationPriceJournal)(AddressOf Me.attach_tbl_AutomaticDebitationPriceJournals, AddressOf Me.detach_tbl_AutomaticDebitationPriceJournals)
        Me._tbl_CollectionJournalPrices = New EntitySet(Of tbl_CollectionJournalPrice)(AddressOf Me.attach_tbl_CollectionJournalPrices, AddressOf Me.detach_tbl_CollectionJournalPrices)
        Me._tbl_LabAnalysis = New EntitySet(Of tbl_LabAnalysi)(AddressOf Me.attach_tbl_LabAnalysis, AddressOf Me.detach_tbl_LabAnalysis)
        Me._tbl_LabBasicCharges = New EntitySet(Of tbl_LabBasicCharge)(AddressOf Me.attach_tbl_LabBasicCharges, AddressOf Me.detach_tbl_LabBasicCharges)
        Me._tbl_LabProfiles = New EntitySet(Of tbl_LabProfile)(AddressOf Me.attach_tbl_LabProfiles, AddressOf Me.detach_tbl_LabProfiles)
        Me._tbl_MedicinePrices = New EntitySet(Of tbl_MedicinePrice)(AddressOf Me.attach_tbl_MedicinePrices, AddressOf Me.detach_tbl_MedicinePrices)
        Me._tbl_RadExaminationPriceJournals = New EntitySet(Of tbl_RadExaminationPriceJournal)(AddressOf Me.attach_tbl_RadExaminationPriceJournals, AddressOf Me.detach_tbl_RadExaminationPriceJournals)
        Me._tbl_RadModalities = New EntitySet(Of tbl_RadModality)(AddressOf Me.attach_tbl_RadModalities, AddressOf Me.detach_tbl_RadModalities)
        Me._tbl_ReminderPriceJournals = New EntitySet(Of tbl_ReminderPriceJournal)(AddressOf Me.attach_tbl_ReminderPriceJournals, AddressOf Me.detach_tbl_ReminderPriceJournals)
        Me._tbl_HospitaliseTreatmentPlans = New EntitySet(Of tbl_HospitaliseTreatmentPlan)(AddressOf Me.attach_tbl_HospitaliseTreatmentPlans, AddressOf Me.detach_tbl_HospitaliseTreatmentPlans)
        Me._tbl_InventoryUnits = New EntitySet(Of tbl_InventoryUnit)(AddressOf Me.attach_tbl_InventoryUnits, AddressOf Me.detach_tbl_InventoryUnits)
        Me._tbl_JournalPriceClinicFactors = New EntitySet(Of tbl_JournalPriceClinicFactor)(AddressOf Me.attach_tbl_JournalPriceClinicFactors, AddressOf Me.detach_tbl_JournalPriceClinicFactors)
        Me._tbl_PriceFactors = New EntitySet(Of tbl_PriceFactor)(AddressOf Me.attach_tbl_PriceFactors, AddressOf Me.detach_tbl_PriceFactors)
        Me._tbl_MedicineAdmins = New EntitySet(Of tbl_MedicineAdmin)(AddressOf Me.attach_tbl_MedicineAdmins, AddressOf Me.detach_tbl_MedicineAdmins)
        Me._tbl_RosterAppointments = New EntitySet(Of tbl_RosterAppointment)(AddressOf Me.attach_tbl_RosterAppointments, AddressOf Me.detach_tbl_RosterAppointments)
        Me._tbl_MedicinePackages = New EntitySet(Of tbl_MedicinePackage)(AddressOf Me.attach_tbl_MedicinePackages, AddressOf Me.detach_tbl_MedicinePackages)
        Me._tbl_HospitaliseTreatmentPlanTemplates = New EntitySet(Of tbl_HospitaliseTreatmentPlanTemplate)(AddressOf Me.attach_tbl_HospitaliseTreatmentPlanTemplates, AddressOf Me.detach_tbl_HospitaliseTreatmentPlanTemplates)
        ' Resets each parent reference to the EntityRef default: no entity assigned and nothing
        ' loaded yet. HasLoadedOrAssignedValue is therefore False until one is loaded or assigned.
        Me._tbl_Account = CType(Nothing, EntityRef(Of tbl_Account))
        Me._tbl_AnimalSpecy = CType(Nothing, EntityRef(Of tbl_AnimalSpecy))
        Me._tbl_Department = CType(Nothing, EntityRef(Of tbl_Department))
        Me._tbl_Partner = CType(Nothing, EntityRef(Of tbl_Partner))
        Me._tbl_StoreSupplier = CType(Nothing, EntityRef(Of tbl_StoreSupplier))
        Me._tbl_Account1 = CType(Nothing, EntityRef(Of tbl_Account))
        Me._tbl_Account2 = CType(Nothing, EntityRef(Of tbl_Account))
        Me._tbl_AnimalInactive = CType(Nothing, EntityRef(Of tbl_AnimalInactive))
        Me._tbl_AnimalSex = CType(Nothing, EntityRef(Of tbl_AnimalSex))
        Me._tbl_AnimalSpecy1 = CType(Nothing, EntityRef(Of tbl_AnimalSpecy))
        Me._tbl_PriceGroup = CType(Nothing, EntityRef(Of tbl_PriceGroup))
        Me._tbl_PriceHeadline = CType(Nothing, EntityRef(Of tbl_PriceHeadline))
        Me._tbl_PriceHeadline1 = CType(Nothing, EntityRef(Of tbl_PriceHeadline))
        Me._tbl_PriceHeadline2 = CType(Nothing, EntityRef(Of tbl_PriceHeadline))
        Me._tbl_RTFTemplateMetaData = CType(Nothing, EntityRef(Of tbl_RTFTemplateMetaData))
    End Sub

    ''' <summary>
    ''' Identity primary key. IsDbGenerated means the insert does not send a value, and
    ''' AutoSync.OnInsert copies the new key back into _col_ID after the insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Only a real change raises events. Assigning the same value leaves the entity
            ' untouched for the tracker.
            If ((Me._col_ID = value) = False) Then
                ' Announced before the write, so the tracker can snapshot the original values
                ' first.
                Me.SendPropertyChanging()
                Me._col_ID = value
                ' Raised after the write with the property name, for bindings and listeners.
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Foreign key of the fee account; the tbl_Account reference uses it as ThisKey.
    ''' </summary>
    <Column(Storage:="_col_AccountIDFee", DbType:="Int")>
    Public Property col_AccountIDFee() As Nullable(Of Integer)
        Get
            Return Me._col_AccountIDFee
        End Get
        Set
            ' Nullable Equals treats two empty values as equal, so setting Nothing over Nothing
            ' does nothing.
            If (Me._col_AccountIDFee.Equals(value) = False) Then
                ' Once the fee account reference is loaded or assigned, the ID can no longer be
                ' changed on its own; it has to change through tbl_Account, which keeps the two in
                ' step.
                If Me._tbl_Account.HasLoadedOrAssignedValue Then
                    ' LINQ to SQL's exception for a key change that would contradict the loaded
                    ' reference.
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AccountIDFee = value
                Me.SendPropertyChanged("col_AccountIDFee")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Species key shared by two references, tbl_AnimalSpecy and tbl_AnimalSpecy1.
    ''' </summary>
    <Column(Storage:="_col_AnimalSpeciesID", DbType:="Int")>
    Public Property col_AnimalSpeciesID() As Nullable(Of Integer)
        Get
            Return Me._col_AnimalSpeciesID
        End Get
        Set
            If (Me._col_AnimalSpeciesID.Equals(value) = False) Then
                ' Either reference being loaded or assigned blocks a direct change, since both
                ' hang on this one column.
                If (Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue OrElse Me._tbl_AnimalSpecy1.HasLoadedOrAssignedValue) Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AnimalSpeciesID = value
                Me.SendPropertyChanged("col_AnimalSpeciesID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Department key behind the tbl_Department reference.
    ''' </summary>
    <Column(Storage:="_col_DepartmentID", DbType:="Int")>
    Public Property col_DepartmentID() As Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set
            If (Me._col_DepartmentID.Equals(value) = False) Then
                ' Blocked once the department reference is loaded or assigned.
                If Me._tbl_Department.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Overwritten by OnSaving on each insert or update, so values set here before a save do not
    ''' persist.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limited to 250 characters by the column type. The setter does not enforce this; the database
    ''' does on save.
    ''' </summary>
    <Column(Storage:="_col_BillText", DbType:="NVarChar(250)")>
    Public Property col_BillText() As String
        Get
            Return Me._col_BillText
        End Get
        Set
            ' String.Equals with two arguments is an ordinal, case-sensitive comparison, so a
            ' change in case alone counts as a change.
            If (String.Equals(Me._col_BillText, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_BillText = value
                Me.SendPropertyChanged("col_BillText")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money column. These Point* values are not used by any price arithmetic in this class.
    ''' </summary>
    <Column(Storage:="_col_PointFee", DbType:="Money")>
    Public Property col_PointFee() As Nullable(Of Decimal)
        Get
            Return Me._col_PointFee
        End Get
        Set
            If (Me._col_PointFee.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PointFee = value
                Me.SendPropertyChanged("col_PointFee")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Net fee part used by PriceIncludingTax, GetTotalAmount and ClinicFeePrice.
    ''' </summary>
    <Column(Storage:="_col_PriceFee", DbType:="Money")>
    Public Property col_PriceFee() As Nullable(Of Decimal)
        Get
            Return Me._col_PriceFee
        End Get
        Set
            If (Me._col_PriceFee.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceFee = value
                Me.SendPropertyChanged("col_PriceFee")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NOT NULL with CanBeNull False: a Nothing value here fails the save, and ToString returns
    ''' this text.
    ''' </summary>
    <Column(Storage:="_col_PriceText", DbType:="NVarChar(250) NOT NULL", CanBeNull:=False)>
    Public Property col_PriceText() As String
        Get
            Return Me._col_PriceText
        End Get
        Set
            If (String.Equals(Me._col_PriceText, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceText = value
                Me.SendPropertyChanged("col_PriceText")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Price group key, guarded by the tbl_PriceGroup reference.
    ''' </summary>
    <Column(Storage:="_col_PriceGroupID", DbType:="Int")>
    Public Property col_PriceGroupID() As Nullable(Of Integer)
        Get
            Return Me._col_PriceGroupID
        End Get
        Set
            If (Me._col_PriceGroupID.Equals(value) = False) Then
                ' Blocked once the price group reference is loaded or assigned.
                If Me._tbl_PriceGroup.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_PriceGroupID = value
                Me.SendPropertyChanged("col_PriceGroupID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Medicine account key behind tbl_Account1, read by GetTotalAmount and
    ''' AccountTypeEnumMedicines.
    ''' </summary>
    <Column(Storage:="_col_AccountIDMedicine", DbType:="Int")>
    Public Property col_AccountIDMedicine() As Nullable(Of Integer)
        Get
            Return Me._col_AccountIDMedicine
        End Get
        Set
            If (Me._col_AccountIDMedicine.Equals(value) = False) Then
                ' Blocked once tbl_Account1 is loaded or assigned.
                If Me._tbl_Account1.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AccountIDMedicine = value
                Me.SendPropertyChanged("col_AccountIDMedicine")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Equipment account key behind tbl_Account2; GetDiscretePriceExcludingTax checks whether it is
    ''' set.
    ''' </summary>
    <Column(Storage:="_col_AccountIDEquipment", DbType:="Int")>
    Public Property col_AccountIDEquipment() As Nullable(Of Integer)
        Get
            Return Me._col_AccountIDEquipment
        End Get
        Set
            If (Me._col_AccountIDEquipment.Equals(value) = False) Then
                ' Blocked once tbl_Account2 is loaded or assigned.
                If Me._tbl_Account2.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AccountIDEquipment = value
                Me.SendPropertyChanged("col_AccountIDEquipment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Net medicine part used by all three price paths.
    ''' </summary>
    <Column(Storage:="_col_PriceMedicine", DbType:="Money")>
    Public Property col_PriceMedicine() As Nullable(Of Decimal)
        Get
            Return Me._col_PriceMedicine
        End Get
        Set
            If (Me._col_PriceMedicine.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceMedicine = value
                Me.SendPropertyChanged("col_PriceMedicine")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Net equipment part; the Clinic* members call it material.
    ''' </summary>
    <Column(Storage:="_col_PriceEquipment", DbType:="Money")>
    Public Property col_PriceEquipment() As Nullable(Of Decimal)
        Get
            Return Me._col_PriceEquipment
        End Get
        Set
            If (Me._col_PriceEquipment.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceEquipment = value
                Me.SendPropertyChanged("col_PriceEquipment")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PointMedicine", DbType:="Money")>
    Public Property col_PointMedicine() As Nullable(Of Decimal)
        Get
            Return Me._col_PointMedicine
        End Get
        Set
            If (Me._col_PointMedicine.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PointMedicine = value
                Me.SendPropertyChanged("col_PointMedicine")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PointEquipment", DbType:="Money")>
    Public Property col_PointEquipment() As Nullable(Of Decimal)
        Get
            Return Me._col_PointEquipment
        End Get
        Set
            If (Me._col_PointEquipment.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PointEquipment = value
                Me.SendPropertyChanged("col_PointEquipment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable integer column with no reference attached, so any value can be set directly.
    ''' </summary>
    <Column(Storage:="_col_IsJustUsedInPriceCollection", DbType:="Int")>
    Public Property col_IsJustUsedInPriceCollection() As Nullable(Of Integer)
        Get
            Return Me._col_IsJustUsedInPriceCollection
        End Get
        Set
            If (Me._col_IsJustUsedInPriceCollection.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsJustUsedInPriceCollection = value
                Me.SendPropertyChanged("col_IsJustUsedInPriceCollection")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Key behind the tbl_AnimalInactive reference.
    ''' </summary>
    <Column(Storage:="_col_ImplyDeadAnimal", DbType:="Int")>
    Public Property col_ImplyDeadAnimal() As Nullable(Of Integer)
        Get
            Return Me._col_ImplyDeadAnimal
        End Get
        Set
            If (Me._col_ImplyDeadAnimal.Equals(value) = False) Then
                ' Blocked once that reference is loaded or assigned.
                If Me._tbl_AnimalInactive.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ImplyDeadAnimal = value
                Me.SendPropertyChanged("col_ImplyDeadAnimal")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Up to 15 characters in the database column.
    ''' </summary>
    <Column(Storage:="_col_PriceCode", DbType:="NVarChar(15)")>
    Public Property col_PriceCode() As String
        Get
            Return Me._col_PriceCode
        End Get
        Set
            If (String.Equals(Me._col_PriceCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceCode = value
                Me.SendPropertyChanged("col_PriceCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain integer column with no enum cast or reference in this class.
    ''' </summary>
    <Column(Storage:="_col_PriceJournalTypeEnumID", DbType:="Int")>
    Public Property col_PriceJournalTypeEnumID() As Nullable(Of Integer)
        Get
            Return Me._col_PriceJournalTypeEnumID
        End Get
        Set
            If (Me._col_PriceJournalTypeEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceJournalTypeEnumID = value
                Me.SendPropertyChanged("col_PriceJournalTypeEnumID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Key behind the tbl_RTFTemplateMetaData reference.
    ''' </summary>
    <Column(Storage:="_col_TriggerTemplateId", DbType:="Int")>
    Public Property col_TriggerTemplateId() As Nullable(Of Integer)
        Get
            Return Me._col_TriggerTemplateId
        End Get
        Set
            If (Me._col_TriggerTemplateId.Equals(value) = False) Then
                ' Blocked once the template reference is loaded or assigned.
                If Me._tbl_RTFTemplateMetaData.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_TriggerTemplateId = value
                Me.SendPropertyChanged("col_TriggerTemplateId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored gross price; see the note on its backing field.
    ''' </summary>
    <Column(Storage:="_col_PriceIncludingTax", DbType:="Money")>
    Public Property col_PriceIncludingTax() As Nullable(Of Decimal)
        Get
            Return Me._col_PriceIncludingTax
        End Get
        Set
            If (Me._col_PriceIncludingTax.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceIncludingTax = value
                Me.SendPropertyChanged("col_PriceIncludingTax")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stamped with Now() by OnSaving on each insert or update.
    ''' </summary>
    <Column(Storage:="_col_Udate", DbType:="DateTime")>
    Public Property col_Udate() As Nullable(Of Date)
        Get
            Return Me._col_Udate
        End Get
        Set
            If (Me._col_Udate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Udate = value
                Me.SendPropertyChanged("col_Udate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Key behind the tbl_AnimalSex reference.
    ''' </summary>
    <Column(Storage:="_col_ChangeGenderTo", DbType:="Int")>
    Public Property col_ChangeGenderTo() As Nullable(Of Integer)
        Get
            Return Me._col_ChangeGenderTo
        End Get
        Set
            If (Me._col_ChangeGenderTo.Equals(value) = False) Then
                ' Blocked once the sex reference is loaded or assigned.
                If Me._tbl_AnimalSex.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ChangeGenderTo = value
                Me.SendPropertyChanged("col_ChangeGenderTo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A stored per-part gross value. The computed properties above do not read or write it.
    ''' </summary>
    <Column(Storage:="_col_PriceFeeIncludingTax", DbType:="Money")>
    Public Property col_PriceFeeIncludingTax() As Nullable(Of Decimal)
        Get
            Return Me._col_PriceFeeIncludingTax
        End Get
        Set
            If (Me._col_PriceFeeIncludingTax.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceFeeIncludingTax = value
                Me.SendPropertyChanged("col_PriceFeeIncludingTax")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A stored per-part gross value, independent of the computed prices.
    ''' </summary>
    <Column(Storage:="_col_PriceMedicineIncludingTax", DbType:="Money")>
    Public Property col_PriceMedicineIncludingTax() As Nullable(Of Decimal)
        Get
            Return Me._col_PriceMedicineIncludingTax
        End Get
        Set
            If (Me._col_PriceMedicineIncludingTax.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceMedicineIncludingTax = value
                Me.SendPropertyChanged("col_PriceMedicineIncludingTax")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A stored per-part gross value, independent of the computed prices.
    ''' </summary>
    <Column(Storage:="_col_PriceEquipmentIncludingTax", DbType:="Money")>
    Public Property col_PriceEquipmentIncludingTax() As Nullable(Of Decimal)
        Get
            Return Me._col_PriceEquipmentIncludingTax
        End Get
        Set
            If (Me._col_PriceEquipmentIncludingTax.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceEquipmentIncludingTax = value
                Me.SendPropertyChanged("col_PriceEquipmentIncludingTax")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RDate", DbType:="DateTime")>
    Public Property col_RDate() As Nullable(Of Date)
        Get
            Return Me._col_RDate
        End Get
        Set
            If (Me._col_RDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(5,2) holds values up to 999.99 with two decimals. Larger or finer values are
    ''' rejected or rounded by the database, not here.
    ''' </summary>
    <Column(Storage:="_col_AddOnPercentOfTotal", DbType:="Decimal(5,2)")>
    Public Property col_AddOnPercentOfTotal() As Nullable(Of Decimal)
        Get
            Return Me._col_AddOnPercentOfTotal
        End Get
        Set
            If (Me._col_AddOnPercentOfTotal.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AddOnPercentOfTotal = value
                Me.SendPropertyChanged("col_AddOnPercentOfTotal")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit NOT NULL maps to a non-nullable Boolean, so a new entity defaults to False.
    ''' </summary>
    <Column(Storage:="_col_PreventUserDiscount", DbType:="Bit NOT NULL")>
    Public Property col_PreventUserDiscount() As Boolean
        Get
            Return Me._col_PreventUserDiscount
        End Get
        Set
            If ((Me._col_PreventUserDiscount = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PreventUserDiscount = value
                Me.SendPropertyChanged("col_PreventUserDiscount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int NOT NULL maps to a non-nullable Integer that defaults to 0 on a new entity.
    ''' </summary>
    <Column(Storage:="_col_VisibilityTypeEnumID", DbType:="Int NOT NULL")>
    Public Property col_VisibilityTypeEnumID() As Integer
        Get
            Return Me._col_VisibilityTypeEnumID
        End Get
        Set
            ' A plain value comparison, since the type cannot be empty.
            If ((Me._col_VisibilityTypeEnumID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_VisibilityTypeEnumID = value
                Me.SendPropertyChanged("col_VisibilityTypeEnumID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Up to 20 characters in the database column.
    ''' </summary>
    <Column(Storage:="_col_Barcode", DbType:="NVarChar(20)")>
    Public Property col_Barcode() As String
        Get
            Return Me._col_Barcode
        End Get
        Set
            If (String.Equals(Me._col_Barcode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Barcode = value
                Me.SendPropertyChanged("col_Barcode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Up to 6 characters in the database column.
    ''' </summary>
    <Column(Storage:="_col_BarcodeSupplierPart", DbType:="NVarChar(6)")>
    Public Property col_BarcodeSupplierPart() As String
        Get
            Return Me._col_BarcodeSupplierPart
        End Get
        Set
            If (String.Equals(Me._col_BarcodeSupplierPart, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_BarcodeSupplierPart = value
                Me.SendPropertyChanged("col_BarcodeSupplierPart")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Key behind the tbl_Partner reference.
    ''' </summary>
    <Column(Storage:="_col_PartnerID", DbType:="Int")>
    Public Property col_PartnerID() As Nullable(Of Integer)
        Get
            Return Me._col_PartnerID
        End Get
        Set
            If (Me._col_PartnerID.Equals(value) = False) Then
                ' Blocked once the partner reference is loaded or assigned.
                If Me._tbl_Partner.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_PartnerID = value
                Me.SendPropertyChanged("col_PartnerID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ItemNo", DbType:="NVarChar(50)")>
    Public Property col_ItemNo() As String
        Get
            Return Me._col_ItemNo
        End Get
        Set
            If (String.Equals(Me._col_ItemNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ItemNo = value
                Me.SendPropertyChanged("col_ItemNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Key behind the tbl_StoreSupplier reference.
    ''' </summary>
    <Column(Storage:="_col_SupplierID", DbType:="Int")>
    Public Property col_SupplierID() As Nullable(Of Integer)
        Get
            Return Me._col_SupplierID
        End Get
        Set
            If (Me._col_SupplierID.Equals(value) = False) Then
                ' Blocked once the supplier reference is loaded or assigned.
                If Me._tbl_StoreSupplier.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_SupplierID = value
                Me.SendPropertyChanged("col_SupplierID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Read by PurchasingPriceWithTax.
    ''' </summary>
    <Column(Storage:="_col_PurchasingPrice", DbType:="Money")>
    Public Property col_PurchasingPrice() As Nullable(Of Decimal)
        Get
            Return Me._col_PurchasingPrice
        End Get
        Set
            If (Me._col_PurchasingPrice.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PurchasingPrice = value
                Me.SendPropertyChanged("col_PurchasingPrice")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Fee headline key, guarded by tbl_PriceHeadline1.
    ''' </summary>
    <Column(Storage:="_col_PriceHeadlineIDFee", DbType:="Int")>
    Public Property col_PriceHeadlineIDFee() As Nullable(Of Integer)
        Get
            Return Me._col_PriceHeadlineIDFee
        End Get
        Set
            If (Me._col_PriceHeadlineIDFee.Equals(value) = False) Then
                If Me._tbl_PriceHeadline1.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_PriceHeadlineIDFee = value
                Me.SendPropertyChanged("col_PriceHeadlineIDFee")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Medicine headline key, guarded by tbl_PriceHeadline2.
    ''' </summary>
    <Column(Storage:="_col_PriceHeadlineIDMedicine", DbType:="Int")>
    Public Property col_PriceHeadlineIDMedicine() As Nullable(Of Integer)
        Get
            Return Me._col_PriceHeadlineIDMedicine
        End Get
        Set
            If (Me._col_PriceHeadlineIDMedicine.Equals(value) = False) Then
                If Me._tbl_PriceHeadline2.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_PriceHeadlineIDMedicine = value
                Me.SendPropertyChanged("col_PriceHeadlineIDMedicine")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Equipment headline key, guarded by tbl_PriceHeadline.
    ''' </summary>
    <Column(Storage:="_col_PriceHeadlineIDEquipment", DbType:="Int")>
    Public Property col_PriceHeadlineIDEquipment() As Nullable(Of Integer)
        Get
            Return Me._col_PriceHeadlineIDEquipment
        End Get
        Set
            If (Me._col_PriceHeadlineIDEquipment.Equals(value) = False) Then
                If Me._tbl_PriceHeadline.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_PriceHeadlineIDEquipment = value
                Me.SendPropertyChanged("col_PriceHeadlineIDEquipment")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ArticleGroup", DbType:="NVarChar(200)")>
    Public Property col_ArticleGroup() As String
        Get
            Return Me._col_ArticleGroup
        End Get
        Set
            If (String.Equals(Me._col_ArticleGroup, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ArticleGroup = value
                Me.SendPropertyChanged("col_ArticleGroup")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable flag stored as a column; nothing in this class filters on it.
    ''' </summary>
    <Column(Storage:="_col_IsDeleted", DbType:="Bit NOT NULL")>
    Public Property col_IsDeleted() As Boolean
        Get
            Return Me._col_IsDeleted
        End Get
        Set
            If ((Me._col_IsDeleted = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsDeleted = value
                Me.SendPropertyChanged("col_IsDeleted")
            End If
        End Set
    End Property

    <Column(Storage:="_col_NotForClinics", DbType:="NVarChar(100)")>
    Public Property col_NotForClinics() As String
        Get
            Return Me._col_NotForClinics
        End Get
        Set
            If (String.Equals(Me._col_NotForClinics, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_NotForClinics = value
                Me.SendPropertyChanged("col_NotForClinics")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PurchasingPricePerUnit", DbType:="Money")>
    Public Property col_PurchasingPricePerUnit() As Nullable(Of Decimal)
        Get
            Return Me._col_PurchasingPricePerUnit
        End Get
        Set
            If (Me._col_PurchasingPricePerUnit.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PurchasingPricePerUnit = value
                Me.SendPropertyChanged("col_PurchasingPricePerUnit")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PurchasingQuantity", DbType:="Int")>
    Public Property col_PurchasingQuantity() As Nullable(Of Integer)
        Get
            Return Me._col_PurchasingQuantity
        End Get
        Set
            If (Me._col_PurchasingQuantity.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PurchasingQuantity = value
                Me.SendPropertyChanged("col_PurchasingQuantity")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable flag that defaults to False.
    ''' </summary>
    <Column(Storage:="_col_ClinicEditable", DbType:="Bit NOT NULL")>
    Public Property col_ClinicEditable() As Boolean
        Get
            Return Me._col_ClinicEditable
        End Get
        Set
            If ((Me._col_ClinicEditable = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ClinicEditable = value
                Me.SendPropertyChanged("col_ClinicEditable")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable flag that defaults to False.
    ''' </summary>
    <Column(Storage:="_col_IsEOCSusceptible", DbType:="Bit NOT NULL")>
    Public Property col_IsEOCSusceptible() As Boolean
        Get
            Return Me._col_IsEOCSusceptible
        End Get
        Set
            If ((Me._col_IsEOCSusceptible = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsEOCSusceptible = value
                Me.SendPropertyChanged("col_IsEOCSusceptible")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PharmacyUpdated", DbType:="DateTime")>
    Public Property col_PharmacyUpdated() As Nullable(Of Date)
        Get
            Return Me._col_PharmacyUpdated
        End Get
        Set
            If (Me._col_PharmacyUpdated.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PharmacyUpdated = value
                Me.SendPropertyChanged("col_PharmacyUpdated")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Up to 20 characters in the database column.
    ''' </summary>
    <Column(Storage:="_col_InternalNumber", DbType:="NVarChar(20)")>
    Public Property col_InternalNumber() As String
        Get
            Return Me._col_InternalNumber
        End Get
        Set
            If (String.Equals(Me._col_InternalNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_InternalNumber = value
                Me.SendPropertyChanged("col_InternalNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' One-to-many link: child rows whose col_PriceJournalID equals this row's col_ID.
    ''' </summary>
    <Association(Name:="tbl_PriceJournal_tbl_AutomaticDebitationPriceJournal", Storage:="_tbl_AutomaticDebitationPriceJournals", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")>
    Public Property tbl_AutomaticDebitationPriceJournals() As EntitySet(Of tbl_AutomaticDebitationPriceJournal)
        Get
            Return Me._tbl_AutomaticDebitationPriceJournals
        End Get
        Set
            ' Assign replaces the set's contents with the given rows. The attach and detach
            ' callbacks run for rows added or removed, so their back-references follow.
            Me._tbl_AutomaticDebitationPriceJournals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Children matched on col_PriceJournalID.
    ''' </summary>
    <Association(Name:="tbl_PriceJournal_tbl_CollectionJournalPrice", Storage:="_tbl_CollectionJournalPrices", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")>
    Public Property tbl_CollectionJournalPrices() As EntitySet(Of tbl_CollectionJournalPrice)
        Get
            Return Me._tbl_CollectionJournalPrices
        End Get
        Set
            Me._tbl_CollectionJournalPrices.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Children matched on col_PriceJournalID; the type name tbl_LabAnalysi is used as declared.
    ''' </summary>
    <Association(Name:="tbl_PriceJournal_tbl_LabAnalysi", Storage:="_tbl_LabAnalysis", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")>
    Public Property tbl_LabAnalysis() As EntitySet(Of tbl_LabAnalysi)
        Get
            Return Me._tbl_LabAnalysis
        End Get
        Set
            Me._tbl_LabAnalysis.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Children matched on col_PriceJournalID.
    ''' </summary>
    <Association(Name:="tbl_PriceJournal_tbl_LabBasicCharge", Storage:="_tbl_LabBasicCharges", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")>
    Public Property tbl_LabBasicCharges() As EntitySet(Of tbl_LabBasicCharge)
        Get
            Return Me._tbl_LabBasicCharges
        End Get
        Set
            Me._tbl_LabBasicCharges.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Children matched on col_PriceJournalID.
    ''' </summary>
    <Association(Name:="tbl_PriceJournal_tbl_LabProfile", Storage:="_tbl_LabProfiles", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")>
    Public Property tbl_LabProfiles() As EntitySet(Of tbl_LabProfile)
        Get
            Return Me._tbl_LabProfiles
        End Get
        Set
            Me._tbl_LabProfiles.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Children matched on col_PriceJournalID.
    ''' </summary>
    <Association(Name:="tbl_PriceJournal_tbl_MedicinePrice", Storage:="_tbl_MedicinePrices", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")>
    Public Property tbl_MedicinePrices() As EntitySet(Of tbl_MedicinePrice)
        Get
            Return Me._tbl_MedicinePrices
        End Get
        Set
            Me._tbl_MedicinePrices.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Children matched on col_PriceJournalID.
    ''' </summary>
    <Association(Name:="tbl_PriceJournal_tbl_RadExaminationPriceJournal", Storage:="_tbl_RadExaminationPriceJournals", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")>
    Public Property tbl_RadExaminationPriceJournals() As EntitySet(Of tbl_RadExaminationPriceJournal)
        Get
            Return Me._tbl_RadExaminationPriceJournals
        End Get
        Set
            Me._tbl_RadExaminationPriceJournals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' This set matches on the child's col_BasicChargePriceJournalID instead of col_PriceJournalID.
    ''' </summary>
    <Association(Name:="tbl_PriceJournal_tbl_RadModality", Storage:="_tbl_RadModalities", ThisKey:="col_ID", OtherKey:="col_BasicChargePriceJournalID")>
    Public Property tbl_RadModalities() As EntitySet(Of tbl_RadModality)
        Get
            Return Me._tbl_RadModalities
        End Get
        Set
            Me._tbl_RadModalities.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Children matched on col_PriceJournalID.
    ''' </summary>
    <Association(Name:="tbl_PriceJournal_tbl_ReminderPriceJournal", Storage:="_tbl_ReminderPriceJournals", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")>
    Public Property tbl_ReminderPriceJournals() As EntitySet(Of tbl_ReminderPriceJournal)
        Get
            Return Me._tbl_ReminderPriceJournals
        End Get
        Set
            Me._tbl_ReminderPriceJournals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Children matched on col_PriceJournalID.
    ''' </summary>
    <Association(Name:="tbl_PriceJournal_tbl_HospitaliseTreatmentPlan", Storage:="_tbl_HospitaliseTreatmentPlans", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")>
    Public Property tbl_HospitaliseTreatmentPlans() As EntitySet(Of tbl_HospitaliseTreatmentPlan)
        Get
            Return Me._tbl_HospitaliseTreatmentPlans
        End Get
        Set
            Me._tbl_HospitaliseTreatmentPlans.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Children matched on col_PriceJournalID.
    ''' </summary>
    <Association(Name:="tbl_PriceJournal_tbl_InventoryUnit", Storage:="_tbl_InventoryUnits", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")>
    Public Property tbl_InventoryUnits() As EntitySet(Of tbl_InventoryUnit)
        Get
            Return Me._tbl_InventoryUnits
        End Get
        Set
            Me._tbl_InventoryUnits.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Children matched on col_PriceJournalID.
    ''' </summary>
    <Association(Name:="tbl_PriceJournal_tbl_JournalPriceClinicFactor", Storage:="_tbl_JournalPriceClinicFactors", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")>
    Public Property tbl_JournalPriceClinicFactors() As EntitySet(Of tbl_JournalPriceClinicFactor)
        Get
            Return Me._tbl_JournalPriceClinicFactors
        End Get
        Set
            Me._tbl_JournalPriceClinicFactors.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Matches factors by col_PriceID, the same key ClinicPriceFactor filters on, although that
    ''' property reads DataCache rather than this set.
    ''' </summary>
    <Association(Name:="tbl_PriceJournal_tbl_PriceFactor", Storage:="_tbl_PriceFactors", ThisKey:="col_ID", OtherKey:="col_PriceID")>
    Public Property tbl_PriceFactors() As EntitySet(Of tbl_PriceFactor)
        Get
            Return Me._tbl_PriceFactors
        End Get
        Set
            Me._tbl_PriceFactors.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Children matched on col_PriceJournalID.
    ''' </summary>
    <Association(Name:="tbl_PriceJournal_tbl_MedicineAdmin", Storage:="_tbl_MedicineAdmins", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")>
    Public Property tbl_MedicineAdmins() As EntitySet(Of tbl_MedicineAdmin)
        Get
            Return Me._tbl_MedicineAdmins
        End Get
        Set
            Me._tbl_MedicineAdmins.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' This set matches on the child's col_OneTimeChargePrice column.
    ''' </summary>
    <Association(Name:="tbl_PriceJournal_tbl_RosterAppointment", Storage:="_tbl_RosterAppointments", ThisKey:="col_ID", OtherKey:="col_OneTimeChargePrice")>
    Public Property tbl_RosterAppointments() As EntitySet(Of tbl_RosterAppointment)
        Get
            Return Me._tbl_RosterAppointments
        End Get
        Set
            Me._tbl_RosterAppointments.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Children matched on col_PriceJournalID.
    ''' </summary>
    <Association(Name:="tbl_PriceJournal_tbl_MedicinePackage", Storage:="_tbl_MedicinePackages", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")>
    Public Property tbl_MedicinePackages() As EntitySet(Of tbl_MedicinePackage)
        Get
            Return Me._tbl_MedicinePackages
        End Get
        Set
            Me._tbl_MedicinePackages.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Children matched on col_PriceJournalID.
    ''' </summary>
    <Association(Name:="tbl_PriceJournal_tbl_HospitaliseTreatmentPlanTemplate", Storage:="_tbl_HospitaliseTreatmentPlanTemplates", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")>
    Public Property tbl_HospitaliseTreatmentPlanTemplates() As EntitySet(Of tbl_HospitaliseTreatmentPlanTemplate)
        Get
            Return Me._tbl_HospitaliseTreatmentPlanTemplates
        End Get
        Set
            Me._tbl_HospitaliseTreatmentPlanTemplates.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' The fee account reference. The setter keeps three things in step: this reference, the
    ''' parent's tbl_PriceJournals collection and col_AccountIDFee.
    ''' </summary>
    <Association(Name:="tbl_Account_tbl_PriceJournal", Storage:="_tbl_Account", ThisKey:="col_AccountIDFee", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Account() As tbl_Account
        Get
            ' Reading Entity may trigger a deferred load through the data context when the
            ' reference has not been loaded yet.
            Return Me._tbl_Account.Entity
        End Get
        Set
            ' The old parent is captured before anything changes, so this row can be removed from
            ' its collection.
            Dim previousValue As tbl_Account = Me._tbl_Account.Entity
            ' Runs on a real change, and also when nothing was loaded or assigned yet. In that
            ' case even assigning Nothing marks the reference as assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Account.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The reference is cleared before the Remove call. If the parent's collection
                ' calls back into this setter, it then sees no previous value and does not loop.
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Account.Entity = Nothing
                    previousValue.tbl_PriceJournals.Remove(Me)
                End If
                ' The new parent is stored before it is added to its collection, so a callback
                ' finds this row already pointing at it.
                Me._tbl_Account.Entity = value
                If ((value Is Nothing) = False) Then
                    ' Adds this row to the new parent's collection.
                    value.tbl_PriceJournals.Add(Me)
                    ' Writes the key into the backing field, not through col_AccountIDFee. That
                    ' setter would throw now that the reference has an assigned value.
                    Me._col_AccountIDFee = New Nullable(Of Integer)(value.col_ID)
                Else
                    ' Assigning Nothing also clears the key.
                    Me._col_AccountIDFee = New Nullable(Of Integer)()
                End If
                ' Only the reference name is announced; no change event is raised for
                ' col_AccountIDFee itself.
                Me.SendPropertyChanged("tbl_Account")
            End If
        End Set
    End Property

    ''' <summary>
    ''' First species reference; the same key is shared with tbl_AnimalSpecy1.
    ''' </summary>
    <Association(Name:="tbl_AnimalSpecy_tbl_PriceJournal", Storage:="_tbl_AnimalSpecy", ThisKey:="col_AnimalSpeciesID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalSpecy() As tbl_AnimalSpecy
        Get
            Return Me._tbl_AnimalSpecy.Entity
        End Get
        Set
            Dim previousValue As tbl_AnimalSpecy = Me._tbl_AnimalSpecy.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_AnimalSpecy.Entity = Nothing
                    ' Removes this row from the old species' tbl_PriceJournals.
                    previousValue.tbl_PriceJournals.Remove(Me)
                End If
                Me._tbl_AnimalSpecy.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_PriceJournals.Add(Me)
                    ' Writes the shared species key directly, which also changes the key
                    ' tbl_AnimalSpecy1 depends on.
                    Me._col_AnimalSpeciesID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_AnimalSpeciesID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_AnimalSpecy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Department reference, kept in step with col_DepartmentID.
    ''' </summary>
    <Association(Name:="tbl_Department_tbl_PriceJournal", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Department() As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Department.Entity = Nothing
                    ' Detaches this row from the old department's collection.
                    previousValue.tbl_PriceJournals.Remove(Me)
                End If
                Me._tbl_Department.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_PriceJournals.Add(Me)
                    ' Copies the department's key into the backing field.
                    Me._col_DepartmentID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_DepartmentID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_Department")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Partner reference, kept in step with col_PartnerID.
    ''' </summary>
    <Association(Name:="tbl_Partner_tbl_PriceJournal", Storage:="_tbl_Partner", ThisKey:="col_PartnerID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Partner() As tbl_Partner
        Get
            Return Me._tbl_Partner.Entity
        End Get
        Set
            Dim previousValue As tbl_Partner = Me._tbl_Partner.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Partner.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Partner.Entity = Nothing
                    previousValue.tbl_PriceJournals.Remove(Me)
                End If
                Me._tbl_Partner.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_PriceJournals.Add(Me)
                    ' Copies the partner's key into the backing field.
                    Me._col_PartnerID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_PartnerID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_Partner")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Supplier reference, kept in step with col_SupplierID.
    ''' </summary>
    <Association(Name:="tbl_StoreSupplier_tbl_PriceJournal", Storage:="_tbl_StoreSupplier", ThisKey:="col_SupplierID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_StoreSupplier() As tbl_StoreSupplier
        Get
            Return Me._tbl_StoreSupplier.Entity
        End Get
        Set
            Dim previousValue As tbl_StoreSupplier = Me._tbl_StoreSupplier.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_StoreSupplier.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_StoreSupplier.Entity = Nothing
                    previousValue.tbl_PriceJournals.Remove(Me)
                End If
                Me._tbl_StoreSupplier.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_PriceJournals.Add(Me)
                    ' Copies the supplier's key into the backing field.
                    Me._col_SupplierID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_SupplierID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_StoreSupplier")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The medicine account reference, keyed on col_AccountIDMedicine. On the account side it pairs
    ''' with tbl_PriceJournals1, not tbl_PriceJournals.
    ''' </summary>
    <Association(Name:="tbl_Account_tbl_PriceJournal1", Storage:="_tbl_Account1", ThisKey:="col_AccountIDMedicine", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Account1() As tbl_Account
        Get
            Return Me._tbl_Account1.Entity
        End Get
        Set
            Dim previousValue As tbl_Account = Me._tbl_Account1.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Account1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Account1.Entity = Nothing
                    ' Removes this row from the old account's tbl_PriceJournals1.
                    previousValue.tbl_PriceJournals1.Remove(Me)
                End If
                Me._tbl_Account1.Entity = value
                If ((value Is Nothing) = False) Then
                    ' Adds this row to the new account's tbl_PriceJournals1.
                    value.tbl_PriceJournals1.Add(Me)
                    ' Copies the account's key into the medicine account key field.
                    Me._col_AccountIDMedicine = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_AccountIDMedicine = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_Account1")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The equipment account reference, keyed on col_AccountIDEquipment and paired with the
    ''' account's tbl_PriceJournals2.
    ''' </summary>
    <Association(Name:="tbl_Account_tbl_PriceJournal2", Storage:="_tbl_Account2", ThisKey:="col_AccountIDEquipment", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Account2() As tbl_Account
        Get
            Return Me._tbl_Account2.Entity
        End Get
        Set
            Dim previousValue As tbl_Account = Me._tbl_Account2.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Account2.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Account2.Entity = Nothing
                    ' Removes this row from the old account's tbl_PriceJournals2.
                    previousValue.tbl_PriceJournals2.Remove(Me)
                End If
                Me._tbl_Account2.Entity = value
                If ((value Is Nothing) = False) Then
                    ' Adds this row to the new account's tbl_PriceJournals2.
                    value.tbl_PriceJournals2.Add(Me)
                    ' Copies the account's key into the equipment account key field.
                    Me._col_AccountIDEquipment = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_AccountIDEquipment = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_Account2")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reference keyed on col_ImplyDeadAnimal.
    ''' </summary>
    <Association(Name:="tbl_AnimalInactive_tbl_PriceJournal", Storage:="_tbl_AnimalInactive", ThisKey:="col_ImplyDeadAnimal", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalInactive() As tbl_AnimalInactive
        Get
            Return Me._tbl_AnimalInactive.Entity
        End Get
        Set
            Dim previousValue As tbl_AnimalInactive = Me._tbl_AnimalInactive.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_AnimalInactive.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_AnimalInactive.Entity = Nothing
                    previousValue.tbl_PriceJournals.Remove(Me)
                End If
                Me._tbl_AnimalInactive.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_PriceJournals.Add(Me)
                    ' Copies the parent's key into col_ImplyDeadAnimal's backing field.
                    Me._col_ImplyDeadAnimal = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_ImplyDeadAnimal = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_AnimalInactive")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reference keyed on col_ChangeGenderTo.
    ''' </summary>
    <Association(Name:="tbl_AnimalSex_tbl_PriceJournal", Storage:="_tbl_AnimalSex", ThisKey:="col_ChangeGenderTo", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalSex() As tbl_AnimalSex
        Get
            Return Me._tbl_AnimalSex.Entity
        End Get
        Set
            Dim previousValue As tbl_AnimalSex = Me._tbl_AnimalSex.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_AnimalSex.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_AnimalSex.Entity = Nothing
                    previousValue.tbl_PriceJournals.Remove(Me)
                End If
                Me._tbl_AnimalSex.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_PriceJournals.Add(Me)
                    ' Copies the parent's key into col_ChangeGenderTo's backing field.
                    Me._col_ChangeGenderTo = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_ChangeGenderTo = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_AnimalSex")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Second species reference on the same col_AnimalSpeciesID, paired with the species'
    ''' tbl_PriceJournals1. Setting either species reference rewrites the one shared key.
    ''' </summary>
    <Association(Name:="tbl_AnimalSpecy_tbl_PriceJournal1", Storage:="_tbl_AnimalSpecy1", ThisKey:="col_AnimalSpeciesID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalSpecy1() As tbl_AnimalSpecy
        Get
            Return Me._tbl_AnimalSpecy1.Entity
        End Get
        Set
            Dim previousValue As tbl_AnimalSpecy = Me._tbl_AnimalSpecy1.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_AnimalSpecy1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_AnimalSpecy1.Entity = Nothing
                    previousValue.tbl_PriceJournals1.Remove(Me)
                End If
                Me._tbl_AnimalSpecy1.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_PriceJournals1.Add(Me)
                    ' Overwrites the shared species key that tbl_AnimalSpecy also relies on.
                    Me._col_AnimalSpeciesID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_AnimalSpeciesID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_AnimalSpecy1")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Price group reference, kept in step with col_PriceGroupID.
    ''' </summary>
    <Association(Name:="tbl_PriceGroup_tbl_PriceJournal", Storage:="_tbl_PriceGroup", ThisKey:="col_PriceGroupID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_PriceGroup() As tbl_PriceGroup
        Get
            Return Me._tbl_PriceGroup.Entity
        End Get
        Set
            Dim previousValue As tbl_PriceGroup = Me._tbl_PriceGroup.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_PriceGroup.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_PriceGroup.Entity = Nothing
                    previousValue.tbl_PriceJournals.Remove(Me)
                End If
                Me._tbl_PriceGroup.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_PriceJournals.Add(Me)
                    ' Copies the group's key into the backing field.
                    Me._col_PriceGroupID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_PriceGroupID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_PriceGroup")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The headline reference without a number is keyed on the equipment headline ID and pairs with
    ''' tbl_PriceJournals.
    ''' </summary>
    <Association(Name:="tbl_PriceHeadline_tbl_PriceJournal", Storage:="_tbl_PriceHeadline", ThisKey:="col_PriceHeadlineIDEquipment", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_PriceHeadline() As tbl_PriceHeadline
        Get
            Return Me._tbl_PriceHeadline.Entity
        End Get
        Set
            Dim previousValue As tbl_PriceHeadline = Me._tbl_PriceHeadline.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_PriceHeadline.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_PriceHeadline.Entity = Nothing
                    previousValue.tbl_PriceJournals.Remove(Me)
                End If
                Me._tbl_PriceHeadline.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_PriceJournals.Add(Me)
                    Me._col_PriceHeadlineIDEquipment = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_PriceHeadlineIDEquipment = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_PriceHeadline")
            End If
        End Set
    End Property

    ''' <summary>
    ''' tbl_PriceHeadline1 is keyed on the fee headline ID and pairs with tbl_PriceJournals1.
    ''' </summary>
    <Association(Name:="tbl_PriceHeadline_tbl_PriceJournal1", Storage:="_tbl_PriceHeadline1", ThisKey:="col_PriceHeadlineIDFee", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_PriceHeadline1() As tbl_PriceHeadline
        Get
            Return Me._tbl_PriceHeadline1.Entity
        End Get
        Set
            Dim previousValue As tbl_PriceHeadline = Me._tbl_PriceHeadline1.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_PriceHeadline1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_PriceHeadline1.Entity = Nothing
                    previousValue.tbl_PriceJournals1.Remove(Me)
                End If
                Me._tbl_PriceHeadline1.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_PriceJournals1.Add(Me)
                    Me._col_PriceHeadlineIDFee = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_PriceHeadlineIDFee = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_PriceHeadline1")
            End If
        End Set
    End Property

    ''' <summary>
    ''' tbl_PriceHeadline2 is keyed on the medicine headline ID and pairs with tbl_PriceJournals2.
    ''' </summary>
    <Association(Name:="tbl_PriceHeadline_tbl_PriceJournal2", Storage:="_tbl_PriceHeadline2", ThisKey:="col_PriceHeadlineIDMedicine", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_PriceHeadline2() As tbl_PriceHeadline
        Get
            Return Me._tbl_PriceHeadline2.Entity
        End Get
        Set
            Dim previousValue As tbl_PriceHeadline = Me._tbl_PriceHeadline2.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_PriceHeadline2.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_PriceHeadline2.Entity = Nothing
                    previousValue.tbl_PriceJournals2.Remove(Me)
                End If
                Me._tbl_PriceHeadline2.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_PriceJournals2.Add(Me)
                    Me._col_PriceHeadlineIDMedicine = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_PriceHeadlineIDMedicine = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_PriceHeadline2")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Template reference keyed on col_TriggerTemplateId.
    ''' </summary>
    <Association(Name:="tbl_RTFTemplateMetaData_tbl_PriceJournal", Storage:="_tbl_RTFTemplateMetaData", ThisKey:="col_TriggerTemplateId", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_RTFTemplateMetaData() As tbl_RTFTemplateMetaData
        Get
            Return Me._tbl_RTFTemplateMetaData.Entity
        End Get
        Set
            Dim previousValue As tbl_RTFTemplateMetaData = Me._tbl_RTFTemplateMetaData.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_RTFTemplateMetaData.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_RTFTemplateMetaData.Entity = Nothing
                    previousValue.tbl_PriceJournals.Remove(Me)
                End If
                Me._tbl_RTFTemplateMetaData.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_PriceJournals.Add(Me)
                    ' Copies the template's key into the backing field.
                    Me._col_TriggerTemplateId = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_TriggerTemplateId = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_RTFTemplateMetaData")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raised before any mapped value changes. The change tracker relies on it to snapshot original
    ''' values.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Raised after a mapped value changes, with the property's name.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable so a subclass can add its own handling around change announcements.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field Visual Basic creates for the event.
        ' Checking it skips raising when no one listens.
        If ((Me.PropertyChangingEvent) Is Nothing) = False Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Overridable, like SendPropertyChanging.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent) Is Nothing) = False Then
            ' A new args object carries the property name on each call.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Called by the child set when a row is added. It announces a change on this row, then points
    ''' the child's tbl_PriceJournal reference here.
    ''' </summary>
    Private Sub attach_tbl_AutomaticDebitationPriceJournals(ByVal entity As tbl_AutomaticDebitationPriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    ''' <summary>
    ''' Called by the child set when a row is removed. It clears the child's tbl_PriceJournal
    ''' reference.
    ''' </summary>
    Private Sub detach_tbl_AutomaticDebitationPriceJournals(ByVal entity As tbl_AutomaticDebitationPriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    ''' <summary>
    ''' Attach callback for collection-journal children.
    ''' </summary>
    Private Sub attach_tbl_CollectionJournalPrices(ByVal entity As tbl_CollectionJournalPrice)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_CollectionJournalPrices(ByVal entity As tbl_CollectionJournalPrice)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    ''' <summary>
    ''' Attach callback for the tbl_LabAnalysis set.
    ''' </summary>
    Private Sub attach_tbl_LabAnalysis(ByVal entity As tbl_LabAnalysi)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_LabAnalysis(ByVal entity As tbl_LabAnalysi)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_LabBasicCharges(ByVal entity As tbl_LabBasicCharge)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_LabBasicCharges(ByVal entity As tbl_LabBasicCharge)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_LabProfiles(ByVal entity As tbl_LabProfile)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_LabProfiles(ByVal entity As tbl_LabProfile)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_MedicinePrices(ByVal entity As tbl_MedicinePrice)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_MedicinePrices(ByVal entity As tbl_MedicinePrice)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_RadExaminationPriceJournals(ByVal entity As tbl_RadExaminationPriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_RadExaminationPriceJournals(ByVal entity As tbl_RadExaminationPriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    ''' <summary>
    ''' Attach callback for modality children. Their back-reference property is also named
    ''' tbl_PriceJournal, although the set matches on col_BasicChargePriceJournalID.
    ''' </summary>
    Private Sub attach_tbl_RadModalities(ByVal entity As tbl_RadModality)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_RadModalities(ByVal entity As tbl_RadModality)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_ReminderPriceJournals(ByVal entity As tbl_ReminderPriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_ReminderPriceJournals(ByVal entity As tbl_ReminderPriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseTreatmentPlans(ByVal entity As tbl_HospitaliseTreatmentPlan)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_HospitaliseTreatmentPlans(ByVal entity As tbl_HospitaliseTreatmentPlan)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_InventoryUnits(ByVal entity As tbl_InventoryUnit)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_InventoryUnits(ByVal entity As tbl_InventoryUnit)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_JournalPriceClinicFactors(ByVal entity As tbl_JournalPriceClinicFactor)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_JournalPriceClinicFactors(ByVal entity As tbl_JournalPriceClinicFactor)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    ''' <summary>
    ''' Attach callback for price factors; setting the child's reference here does not refresh the
    ''' cached ClinicPriceFactor.
    ''' </summary>
    Private Sub attach_tbl_PriceFactors(ByVal entity As tbl_PriceFactor)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_PriceFactors(ByVal entity As tbl_PriceFactor)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_MedicineAdmins(ByVal entity As tbl_MedicineAdmin)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_MedicineAdmins(ByVal entity As tbl_MedicineAdmin)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    ''' <summary>
    ''' Attach callback for roster appointments, whose set matches on col_OneTimeChargePrice.
    ''' </summary>
    Private Sub attach_tbl_RosterAppointments(ByVal entity As tbl_RosterAppointment)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_RosterAppointments(ByVal entity As tbl_RosterAppointment)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_MedicinePackages(ByVal entity As tbl_MedicinePackage)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_MedicinePackages(ByVal entity As tbl_MedicinePackage)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    ''' <summary>
    ''' Attach callback for the last child set; like the others, it announces a change before it
    ''' updates the child.
    ''' </summary>
    Private Sub attach_tbl_HospitaliseTreatmentPlanTemplates(ByVal entity As tbl_HospitaliseTreatmentPlanTemplate)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    ''' <summary>
    ''' Detach callback for the last child set; it clears the child's tbl_PriceJournal reference.
    ''' </summary>
    Private Sub detach_tbl_HospitaliseTreatmentPlanTemplates(ByVal entity As tbl_HospitaliseTreatmentPlanTemplate)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub
End Class
