' Maps the medicine package table for LINQ to SQL and adds the package arithmetic the rest of the
' program reads: display text, gross contents, prices and bill quantities. The column properties
' hold raw values and raise changing and changed events so the data context can track edits. The
' association properties keep both ends of each relation and the matching key column in step.
' Pricing starts at TotalPriceUB, which reads the linked price journal or collection journal and
' scales it by the multipliers and package size; UnitPrice, col_PriceByUnit and the bill quantity
' functions divide that total back down. On submit, OnValidate stamps user and import fields, runs
' Validate and, on insert, first saves a new price journal in a separate data context and links
' the package to it.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports Torritix.Common.Bll
Imports Torritix.Common.TorriTixDevTypes
Imports Torritix.Common
Imports System.Text
Imports Torritix.Security
Imports Torritix.AppConfig
Imports Torritix.Common.DevTypes

''' <summary>
''' LINQ to SQL reads and writes the private fields named in each Column attribute's Storage, so
''' when rows are loaded the property setters, their foreign key guards and their change events are
''' bypassed.
''' </summary>
<Table(Name:="dbo.tbl_MedicinePackage")>
Public Class tbl_MedicinePackage
    Inherits EntityBase
    Implements ILinqToSqlValidate, INotifyPropertyChanging, INotifyPropertyChanged
    Private m_price As Decimal = 0

    Private _col_ID As Integer
    Private _col_UserID As Integer?
    Private _col_MedicineID As Integer
    Private _col_MedicinePackageTypeID As Integer?
    Private _col_Multiplier1 As Integer?
    Private _col_Multiplier2 As Integer?
    Private _col_PackageSize As Single
    Private _col_PrescriptionPrice As Decimal?
    Private _col_PriceUnitEnumID As Integer?
    Private _col_ProductNumber As String
    Private _col_MedicineUnitID As Integer?
    Private _col_Udate As Date?
    Private _col_IsUpdatedByUser As Integer?
    Private _col_PriceText As String
    Private _col_PriceJournalID As Integer?
    Private _col_IsImported As Integer
    Private _col_IsDivisible As Integer?
    Private _col_Discontinued As Boolean?
    Private _col_DiscontinuedDate As Date?
    Private _col_IsAvailable As Boolean?
    Private _col_PackageBrandIdentity As String
    Private _col_BarCode As String
    Private _col_MarketingDate As Date?
    Private _col_TempDiscontinuedDate As Date?
    Private _col_PackageSPC As String
    Private _col_PackageText As String
    Private _col_CollectionJournalID As Integer?
    Private _col_MedicineAdminID As Integer?
    Private _col_DistributionUnit As Integer?
    Private _col_DefaultMedicineUnitID As Integer?
    Private _col_MedicinePackage As String
    ''' <summary>
    ''' Child collections, created in the constructor with attach and detach callbacks that keep
    ''' each child's back reference in step.
    ''' </summary>
    Private _tbl_HospitaliseMedicinePlans As System.Data.Linq.EntitySet(Of tbl_HospitaliseMedicinePlan)
    Private _tbl_MedicinePackageClinics As System.Data.Linq.EntitySet(Of tbl_MedicinePackageClinic)
    Private _tbl_HospitaliseMedicinePlanTemplates As System.Data.Linq.EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)
    ''' <summary>
    ''' Parent references, each read and written through its association property and paired with a
    ''' key column above.
    ''' </summary>
    Private _tbl_CollectionJournal As System.Data.Linq.EntityRef(Of tbl_CollectionJournal)
    Private _tbl_Medicine As System.Data.Linq.EntityRef(Of tbl_Medicine)
    Private _tbl_MedicineAdmin As System.Data.Linq.EntityRef(Of tbl_MedicineAdmin)
    Private _tbl_MedicinePackageType As System.Data.Linq.EntityRef(Of tbl_MedicinePackageType)
    Private _tbl_MedicineUnit As System.Data.Linq.EntityRef(Of tbl_MedicineUnit)
    ''' <summary>
    ''' A second reference to a medicine unit, bound to col_DefaultMedicineUnitID; _tbl_MedicineUnit
    ''' follows col_MedicineUnitID.
    ''' </summary>
    Private _tbl_MedicineUnit1 As System.Data.Linq.EntityRef(Of tbl_MedicineUnit)
    Private _tbl_PriceJournal As System.Data.Linq.EntityRef(Of tbl_PriceJournal)

    ''' <summary>
    ''' One shared instance with an empty property name is passed to every PropertyChanging event,
    ''' so nothing is allocated per change and listeners learn only that this entity is about to
    ''' change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Returns the identity key to EntityBase; on a new package it stays 0 until an insert is
    ''' submitted and AutoSync copies the generated value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Cache behind MedicinePriceItem; Nothing means it is built on the next read.
    ''' </summary>
    Private mPriceItem As Torritix.Data.MedicinePriceItem = Nothing
    ''' <summary>
    ''' Built once from the journal keys, price text and PackagePriceRelation current at the first
    ''' read, then returned unchanged; later edits to those columns do not reach it until the setter
    ''' replaces it, and assigning Nothing makes the next read rebuild it from the current columns.
    ''' </summary>
    Public Property MedicinePriceItem() As Torritix.Data.MedicinePriceItem
        Get
            If mPriceItem Is Nothing Then
                mPriceItem = New Torritix.Data.MedicinePriceItem() With _
                    {.CollectionJournalId = Me.col_CollectionJournalID, _
                     .PriceJournalId = Me.col_PriceJournalID, _
                     .Text = Me.col_PriceText, _
                     .PackagePriceRelation = Me.PackagePriceRelation}

            End If
            Return mPriceItem
        End Get
        Set(ByVal value As Torritix.Data.MedicinePriceItem)
            mPriceItem = value
        End Set
    End Property

    ''' <summary>
    ''' The getter is True when the clinic links hold any row with this package's key, whatever its
    ''' clinic. Setting True adds a link for the current User's ClinicID and UserId with no check
    ''' for one already present, so two True assignments add two links. Setting False removes the
    ''' first link carrying this package's key, which may belong to any clinic, and does nothing
    ''' when there is none.
    ''' </summary>
    Public Property UsedByClinic_AllClinics() As Boolean
        Get
            Return tbl_MedicinePackageClinics.Where(Function(f) f.col_MedicinePackageID = col_ID).Any
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                Dim newObject As New Torritix.Data.tbl_MedicinePackageClinic() With {
                    .col_ClinicID = User.ClinicID,
                    .col_MedicinePackageID = col_ID,
                    .col_UserID = User.UserId
                }
                tbl_MedicinePackageClinics.Add(newObject)
            Else
                Dim existing As Data.tbl_MedicinePackageClinic = tbl_MedicinePackageClinics.Where(Function(f) f.col_MedicinePackageID = col_ID).FirstOrDefault
                If existing IsNot Nothing Then tbl_MedicinePackageClinics.Remove(existing)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Scoped to the current User's clinic: the getter looks for a link with that ClinicID, and
    ''' setting False removes only the link matching both this package and that clinic. Setting True
    ''' still adds a link without checking for an existing one.
    ''' </summary>
    Public Property UsedByClinic_ClinicSpecific() As Boolean
        Get
            Return tbl_MedicinePackageClinics.Where(Function(f) f.col_ClinicID = User.ClinicID).Any
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                Dim newObject As New Torritix.Data.tbl_MedicinePackageClinic() With {
                    .col_ClinicID = User.ClinicID,
                    .col_MedicinePackageID = col_ID,
                    .col_UserID = User.UserId
                }
                tbl_MedicinePackageClinics.Add(newObject)
            Else
                Dim existing As Data.tbl_MedicinePackageClinic = tbl_MedicinePackageClinics.Where(Function(f) f.col_MedicinePackageID = col_ID And f.col_ClinicID = User.ClinicID).FirstOrDefault
                If existing IsNot Nothing Then tbl_MedicinePackageClinics.Remove(existing)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A missing flag counts as no restriction: the result is False only when col_Discontinued is
    ''' True or col_IsAvailable is False, and True in every other combination, including both
    ''' Nothing. For example, Discontinued Nothing with IsAvailable False falls to the ElseIf branch
    ''' and returns False.
    ''' </summary>
    Public ReadOnly Property IsPackageAvailableAndNotDiscontinued() As Boolean
        Get
            If Me.col_Discontinued.HasValue AndAlso Me.col_IsAvailable.HasValue Then
                ' In an If, VB treats a Boolean? holding Nothing as False; here both flags have
                ' values, so the stored flags decide directly.
                If Me.col_Discontinued Then Return False
                If Not Me.col_IsAvailable Then Return False
                Return True
            Else

                If Me.col_Discontinued.HasValue Then
                    If Me.col_Discontinued Then Return False
                ElseIf Me.col_IsAvailable.HasValue Then

                    If Not Me.col_IsAvailable Then Return False
                Else
                    Return True
                End If
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' Only an explicit False makes a package unavailable; Nothing counts as available.
    ''' </summary>
    Public ReadOnly Property IsPackageAvailable() As Boolean
        Get
            If Me.col_IsAvailable.HasValue Then
                If Me.col_IsAvailable Then Return True
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' Joins the medicine name and col_PackageDisplayed with " - "; with no medicine attached it
    ''' falls back to the product number, which may itself be Nothing.
    ''' </summary>
    Public ReadOnly Property col_DisplayName() As String
        Get
            If Me.tbl_Medicine IsNot Nothing Then
                Return tbl_Medicine.col_Medicine & " - " & col_PackageDisplayed()
            Else
                'tbl_Medicine is nothing, we only have a product number...
                Return Me.col_ProductNumber
            End If
        End Get
    End Property

    ''' <summary>
    ''' The package type description and ": " are prefixed only when a type is attached and its
    ''' description is not blank; otherwise col_PackageDisplayed is returned unchanged.
    ''' </summary>
    Public ReadOnly Property col_PackageDisplayedWithType() As String
        Get
            If Me.tbl_MedicinePackageType IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(tbl_MedicinePackageType.col_PackageTypeDescription) Then
                Return tbl_MedicinePackageType.col_PackageTypeDescription & ": " & Me.col_PackageDisplayed
            End If
            Return Me.col_PackageDisplayed
        End Get
    End Property
    ''' <summary>
    ''' The format follows the enterprise country code. For "dk", multipliers that are missing or
    ''' not above 1 are left out: Multiplier2 2, Multiplier1 10, size 5 and unit ml give "2 x 10 x 5
    ''' ml", while Multiplier1 1 with no Multiplier2 gives "5 ml". For "se" the stored
    ''' col_PackageText is returned as is. Any other code always shows the first multiplier, read as
    ''' 1 when missing, and a dash before the unit: no multipliers and size 5 give "1 x 5 - ml".
    ''' </summary>
    Public ReadOnly Property col_PackageDisplayed() As String
        Get
            If AppConfig.Settings.Enterprise.CountryCode = "dk" Then
                Dim sb As New StringBuilder
                Dim hasMultipliers As Boolean = False
                If col_Multiplier2.HasValue AndAlso col_Multiplier2.Value > 1 Then
                    sb.Append(col_Multiplier2.Value.ToString)
                    hasMultipliers = True
                End If
                If col_Multiplier1.HasValue AndAlso col_Multiplier1.Value > 1 Then
                    If hasMultipliers Then sb.Append(" x ")
                    sb.Append(col_Multiplier1.Value.ToString)
                    hasMultipliers = True
                End If
                ' The trailing " x " separates the multipliers from the size and is written only
                ' when at least one multiplier was appended.
                If hasMultipliers Then
                    sb.Append(" x ")
                End If
                ' When no unit is found, MedicineUnit is empty and the text ends with the space
                ' appended before it.
                sb.Append(col_PackageSize.ToString).Append(" ").Append(Me.MedicineUnit)
                Return sb.ToString
            ElseIf AppConfig.Settings.Enterprise.CountryCode = "se" Then
                Return col_PackageText
            Else
                ' Multiplier2 appears whenever it has a value, even 1, whereas the "dk" branch
                ' hides it.
                If col_Multiplier2.HasValue Then
                    Return col_Multiplier2.Value.ToString & " x " & col_PackageMultiplier1.ToString & " x " & col_PackageSize.ToString() & " - " & Me.MedicineUnit()
                Else
                    Return col_PackageMultiplier1.ToString & " x " & col_PackageSize.ToString & " - " & Me.MedicineUnit()
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Resolves col_MedicineUnitID against DataCache.GetMedicineUnits instead of the
    ''' tbl_MedicineUnit association, so the unit name is read without going through the relation.
    ''' Returns an empty string when the key is Nothing or no unit in that list matches.
    ''' </summary>
    Public ReadOnly Property MedicineUnit() As String
        Get
            If col_MedicineUnitID.HasValue Then
                Dim mun As Data.tbl_MedicineUnit = DataCache.GetMedicineUnits.Where(Function(f) f.col_ID = col_MedicineUnitID.Value).FirstOrDefault
                If mun IsNot Nothing Then
                    Return mun.col_MedicineUnit
                End If
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Same lookup as MedicineUnit, but for col_DefaultMedicineUnitID, the key behind
    ''' tbl_MedicineUnit1.
    ''' </summary>
    Public ReadOnly Property DefaultMedicineUnit() As String
        Get
            If col_DefaultMedicineUnitID.HasValue Then
                Dim mun As Data.tbl_MedicineUnit = DataCache.GetMedicineUnits.Where(Function(f) f.col_ID = col_DefaultMedicineUnitID.Value).FirstOrDefault
                If mun IsNot Nothing Then
                    Return mun.col_MedicineUnit
                End If
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Total contents of the package: the package size times each multiplier that is above zero.
    ''' Comparing a Nothing multiplier yields Nothing, which If treats as False, so missing, zero
    ''' and negative multipliers are all skipped. Example: Multiplier2 2, Multiplier1 10 and size 5
    ''' give 100; Multiplier2 3 with Multiplier1 Nothing gives 15; neither multiplier gives 5.
    ''' </summary>
    Public ReadOnly Property col_GrossPackage() As Single
        Get
            If col_Multiplier2 > 0 Then
                If col_Multiplier1 > 0 Then
                    Dim mm As Integer? = col_Multiplier2 * col_Multiplier1
                    ' Both multipliers are above zero on this path, so the Integer? product has a
                    ' value when it widens to Single.
                    Dim m As Single = mm
                    Dim v As Single? = m * Me.col_PackageSize
                    Return v.Value
                Else
                    Dim v As Single? = CType(col_Multiplier2, Single) * Me.col_PackageSize
                    Return v.Value
                End If
            Else
                If col_Multiplier1 > 0 Then
                    Dim v As Single? = CType(col_Multiplier1, Single) * Me.col_PackageSize
                    Return v.Value
                Else
                    Return col_PackageSize
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Reads a missing first multiplier as 1; the setter always stores a value, so writing through
    ''' it replaces Nothing with a number.
    ''' </summary>
    Public Property col_PackageMultiplier1() As Integer
        Get
            If col_Multiplier1.HasValue Then Return col_Multiplier1.Value Else Return 1
        End Get
        Set(ByVal value As Integer)
            col_Multiplier1 = value
        End Set
    End Property

    ''' <summary>
    ''' Price per price unit: TotalPriceUB divided by PriceUnitNumber. With no price unit, or one
    ''' that is neither 510 nor 511, PriceUnitNumber is 0 and the result is 0 instead of a division
    ''' error. Example: a total of 200 with unit 510, Multiplier1 10 and Multiplier2 2 gives 200 /
    ''' 20 = 10.
    ''' </summary>
    Public ReadOnly Property col_PriceByUnit() As Decimal
        Get
            If col_PriceUnitEnumID Is Nothing Then Return 0
            Dim price As Decimal = 0
            If PriceUnitNumber = 0 Then Return 0
            price = TotalPriceUB / PriceUnitNumber
            Return price
        End Get
    End Property
    ''' <summary>
    ''' Divisor for col_PriceByUnit, with missing multipliers read as 1. Unit 510 uses Multiplier1
    ''' times Multiplier2, and unit 511 also multiplies by the package size; any other value, and
    ''' Nothing, gives 0. Example: Multiplier1 10, Multiplier2 2 and size 5 give 20 for 510 and 100
    ''' for 511.
    ''' </summary>
    Public ReadOnly Property PriceUnitNumber() As Decimal
        Get
            If col_PriceUnitEnumID Is Nothing Then Return 0
            If col_PriceUnitEnumID = 510 Then
                Return col_Multiplier1.GetValueOrDefault(1) * col_Multiplier2.GetValueOrDefault(1)
            ElseIf col_PriceUnitEnumID = 511 Then
                Return col_Multiplier1.GetValueOrDefault(1) * col_Multiplier2.GetValueOrDefault(1) * col_PackageSize
            End If
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Total price of the package. A missing or zero price unit returns 0 at once. Otherwise the
    ''' linked price journal is used when present, else the linked collection journal, else 0. The
    ''' medicine part is scaled by Multiplier1 times Multiplier2 when medicines are priced by
    ''' package, and by the package size as well when they are priced by volume. Under any other
    ''' pricing setting it is left as read. Parts added after the scaling, such as materials, fees
    ''' and other accounts, are never scaled.
    ''' </summary>
    Public ReadOnly Property TotalPriceUB() As Decimal
        Get
            If col_PriceUnitEnumID.GetValueOrDefault(0) = 0 Then Return 0
            Dim price As Decimal = 0
            If Me.tbl_PriceJournal IsNot Nothing Then
                ' With discrete prices only the journal's ClinicPriceTotal is taken and scaled;
                ' nothing is added to it.
                If AppConfig.Settings.Enterprise.UseDiscretePrices Then
                    'discrete justeringer er som standard oprettet...
                    price = Me.tbl_PriceJournal.ClinicPriceTotal
                    Select Case AppConfig.Settings.Enterprise.MedicinesArePricedBy
                        Case Enums.MedicinesPricedBy.Package
                            price = price * (col_Multiplier1.GetValueOrDefault(1) * col_Multiplier2.GetValueOrDefault(1))
                        Case Enums.MedicinesPricedBy.Volume
                            price = price * CDec(col_Multiplier1.GetValueOrDefault(1) * col_Multiplier2.GetValueOrDefault(1) * col_PackageSize)
                    End Select
                Else
                    ' Without discrete prices, the medicine price is scaled and then the material
                    ' and fee prices are added once per package. Example: medicine price 3,
                    ' Multiplier1 10 and Multiplier2 2, priced by package, give 60; adding
                    ' material 5 and fee 2 gives 67.
                    price = Me.tbl_PriceJournal.ClinicMedicinePrice
                    Select Case AppConfig.Settings.Enterprise.MedicinesArePricedBy
                        Case Enums.MedicinesPricedBy.Package
                            price = price * (col_Multiplier1.GetValueOrDefault(1) * col_Multiplier2.GetValueOrDefault(1))
                        Case Enums.MedicinesPricedBy.Volume
                            price = price * CDec(col_Multiplier1.GetValueOrDefault(1) * col_Multiplier2.GetValueOrDefault(1) * col_PackageSize)
                    End Select

                    price += (Me.tbl_PriceJournal.ClinicMaterialPrice + Me.tbl_PriceJournal.ClinicFeePrice)
                End If
            ElseIf Me.tbl_CollectionJournal IsNot Nothing Then
                ' With discrete prices, the collection lines are split by their materials account
                ' key: lines keyed to Medicines are summed and scaled, and lines with any other
                ' materials key are summed unscaled and added. Each line counts its material price
                ' times its count (1 when missing) times the share left after its equipment
                ' adjustment percent. A price of 4, count 2 and adjustment 25 give 4 * 2 * 75 /
                ' 100 = 6.
                If AppConfig.Settings.Enterprise.UseDiscretePrices Then
                    'diskrete justeringer er oprettet...
                    'hent pris eks. lægemidler og udstyr....
                    'pris gange nummer minus rabat procent... dividere 100...
                    price = (From p In Me.tbl_CollectionJournal.tbl_CollectionJournalPrices
                             Where p.tbl_PriceJournal.AccountTypeEnumMaterials = DevTypes.AccountKey.Medicines
                             Select p.tbl_PriceJournal.ClinicMaterialPrice * p.col_Number.GetValueOrDefault(1) * (100 - p.col_EquipmentPriceAdjustment.GetValueOrDefault(0)) / 100).Sum
                    Select Case AppConfig.Settings.Enterprise.MedicinesArePricedBy
                        Case Enums.MedicinesPricedBy.Package
                            price = price * (col_Multiplier1.GetValueOrDefault(1) * col_Multiplier2.GetValueOrDefault(1))
                        Case Enums.MedicinesPricedBy.Volume
                            price = price * CDec(col_Multiplier1.GetValueOrDefault(1) * col_Multiplier2.GetValueOrDefault(1) * col_PackageSize)
                    End Select
                    ' The unscaled sum of the remaining lines is added to the scaled medicine sum;
                    ' a journal with no lines gives 0 for both sums.
                    Dim total_price As Decimal = price
                    total_price += (From p In Me.tbl_CollectionJournal.tbl_CollectionJournalPrices
                                    Where p.tbl_PriceJournal.AccountTypeEnumMaterials <> DevTypes.AccountKey.Medicines
                                    Select p.tbl_PriceJournal.ClinicMaterialPrice * p.col_Number.GetValueOrDefault(1) * (100 - p.col_EquipmentPriceAdjustment.GetValueOrDefault(0)) / 100).Sum()
                    price = total_price

                Else
                    'pris med betegnelserne på recepten... ifht. priserne... 
                    price = (From p In Me.tbl_CollectionJournal.tbl_CollectionJournalPrices
                             Where p.tbl_PriceJournal.AccountTypeEnumMedicines = DevTypes.AccountKey.Medicines
                             Select p.tbl_PriceJournal.ClinicMedicinePrice * p.col_Number.GetValueOrDefault(1) * (100 - p.col_MedicinePriceAdjustment.GetValueOrDefault(0)) / 100).Sum()

                    ' The sum just taken covers lines whose medicines account key is Medicines,
                    ' each counted as medicine price times count times the share left after the
                    ' medicine price adjustment; only this part is scaled. Below, lines with the
                    ' Materials key add their adjusted material price, and lines with the Fees key
                    ' add their fee price less the discount percent, both unscaled. Each filter
                    ' tests a different account key field, so one line can count in more than one
                    ' sum.
                    Select Case AppConfig.Settings.Enterprise.MedicinesArePricedBy
                        Case Enums.MedicinesPricedBy.Package
                            price = price * (col_Multiplier1.GetValueOrDefault(1) * col_Multiplier2.GetValueOrDefault(1))
                        Case Enums.MedicinesPricedBy.Volume
                            price = price * CDec(col_Multiplier1.GetValueOrDefault(1) * col_Multiplier2.GetValueOrDefault(1) * col_PackageSize)
                    End Select


                    Dim total_price As Decimal = price
                    total_price += (From p In Me.tbl_CollectionJournal.tbl_CollectionJournalPrices
                                    Where p.tbl_PriceJournal.AccountTypeEnumMaterials = DevTypes.AccountKey.Materials
                                    Select p.tbl_PriceJournal.ClinicMaterialPrice * p.col_Number.GetValueOrDefault(1) * (100 - p.col_EquipmentPriceAdjustment.GetValueOrDefault(0)) / 100).Sum()
                    total_price += (From p In Me.tbl_CollectionJournal.tbl_CollectionJournalPrices
                                    Where p.tbl_PriceJournal.AccountTypeEnumFees = DevTypes.AccountKey.Fees
                                    Select p.tbl_PriceJournal.ClinicFeePrice * p.col_Number.GetValueOrDefault(1) * (100 - p.col_DiscountPercent.GetValueOrDefault(0)) / 100).Sum()
                    price = total_price
                End If

            End If
            ' When neither journal is linked, the 0 set before the branches is returned.
            Return price
        End Get
    End Property

    ''' <summary>
    ''' Price of one dispensed unit, rounded to two decimals with Math.Round's default banker's
    ''' rounding. For divisible packages with unit 510, distribution unit 1 divides by Multiplier1
    ''' times Multiplier2, unit 2 divides by Multiplier2 alone, and any other distribution unit,
    ''' including Nothing, gives 0. Unit 511 divides by the full volume. Non-divisible packages
    ''' return the whole total. Example: a total of 67 with unit 510, distribution unit 1 and
    ''' multipliers 10 and 2 gives 3.35.
    ''' </summary>
    Public ReadOnly Property UnitPrice() As Decimal
        Get
            Dim price As Decimal = Me.TotalPriceUB

            Dim resultPrice As Decimal = 0
            Dim m1 As Decimal = col_Multiplier1.GetValueOrDefault(1)
            Dim m2 As Decimal = col_Multiplier2.GetValueOrDefault(1)
            Dim ps As Decimal = col_PackageSize
            ' A missing flag is read as 1, so packages without it are priced as divisible.
            If col_IsDivisible.GetValueOrDefault(1) <> 0 Then
                If col_PriceUnitEnumID IsNot Nothing Then
                    If col_PriceUnitEnumID.Value = 510 Then
                        Select Case col_DistributionUnit
                            Case 1
                                resultPrice = price / (m1 * m2)
                            Case 2
                                resultPrice = price / m2
                        End Select
                    ElseIf col_PriceUnitEnumID.Value = 511 Then
                        ' Decimal division by a zero package size throws DivideByZeroException;
                        ' Validate requires a size above 0.
                        resultPrice = price / (m1 * m2 * ps)
                    End If
                End If
            Else
                resultPrice = price
            End If

            Return Math.Round(resultPrice, 2)
        End Get
    End Property
    ''' <summary>
    ''' indeholder ckeck for udeleingspakke eller ej?
    ''' </summary>
    Public Function GetBillQuantityBasedOnAppliedDosage(ByVal pDosage As Decimal) As Decimal
        ' Turns a dosage into a quantity to bill. For a divisible package with unit 510, the
        ' dosage is divided by packageVolume over Multiplier1 times Multiplier2, which equals the
        ' package size, and rounded up: a dosage of 12 with size 5 bills 3. Unit 511 bills the
        ' dosage itself. A non-divisible package bills whole packages: a dosage of 120 against a
        ' volume of 100 bills 2. Any other price unit leaves 0.
        Dim billQuntity As Decimal = 0
        Dim packageVolume As Decimal = (Me.col_Multiplier1.GetValueOrDefault(1) * Me.col_Multiplier2.GetValueOrDefault(1)) * Me.col_PackageSize
        ' The Integer flag converts to Boolean, so any nonzero value, or a missing flag read as 1,
        ' counts as divisible. Reading col_PriceUnitEnumID.Value below throws
        ' InvalidOperationException when the price unit is Nothing.
        If Me.col_IsDivisible.GetValueOrDefault(1) Then
            'hvis pakken er inddelt i udlevering, divideres den med antal enheder i pakken...
            If Me.col_PriceUnitEnumID.Value = 510 Then
                Dim vu As Decimal = (packageVolume / (col_Multiplier1.GetValueOrDefault(1) * col_Multiplier2.GetValueOrDefault(1)))
                billQuntity = Math.Ceiling(pDosage / vu)

            ElseIf Me.col_PriceUnitEnumID.Value = 511 Then
                billQuntity = pDosage
            End If
        Else
            'hvis pakken ikke udleveres per enhed skal den stadig bruges hel... dosen opdeles ikke...
            billQuntity = Math.Ceiling(pDosage / packageVolume)
        End If
        ' Math.Ceiling already yields whole numbers, so the rounding changes only the unit 511
        ' path, where the dosage is passed through.
        Return Math.Round(billQuntity, 2)
    End Function

    ''' <summary>
    ''' Bill quantity driven by the distribution unit rather than the price unit, with a missing
    ''' distribution unit read as 1. For divisible packages, 0 bills the dosage as is, 1 rounds
    ''' dosage over package size up, and 2 rounds dosage over Multiplier1 times size up; other
    ''' values give 0. Non-divisible packages round dosage over full volume up. Example: Multiplier1
    ''' 10, Multiplier2 2, size 5, distribution unit 2 and dosage 12 give ceiling(12 / 50) = 1.
    ''' </summary>
    Public Function GetBillQuantityBasedOnDistributionUnit(ByVal pDosage As Decimal) As Decimal
        Dim retVal As Decimal = 0
        Dim vu As Decimal = 0
        Dim m1 As Decimal = col_Multiplier1.GetValueOrDefault(1)
        Dim m2 As Decimal = col_Multiplier2.GetValueOrDefault(1)
        Dim ps As Decimal = col_PackageSize
        Dim packUnit As Integer? = 1
        If col_DistributionUnit IsNot Nothing Then packUnit = col_DistributionUnit
        ' The full package volume; with both multipliers missing it equals the package size.
        Dim pv As Decimal = (m1 * m2) * ps
        If col_IsDivisible.GetValueOrDefault(1) Then
            Select Case packUnit
                Case 0
                    'hele pakker, men en er enheden multipliceret med pakkens størrelse...
                    retVal = pDosage
                Case 1
                    ' vu works out to the package size, so this case counts in steps of one
                    ' package size.
                    vu = pv / (m1 * m2)
                    retVal = Math.Ceiling(pDosage / vu)
                Case 2
                    'pakken igen, men en pakke er kun en enhed stor.. og det der skal udleveres er antal * pakkestørrelse...
                    'antal betyder ikke noget...
                    retVal = Math.Ceiling(pDosage / (m1 * ps))
            End Select
        Else
            'bill quantity er hel...
            retVal = Math.Ceiling(pDosage / pv)
        End If
        Dim pAmount As Decimal = 0
        ' When quantities are shown in units, the count found above is turned back into an amount
        ' by multiplying by the same step it was divided by; in the example, 1 times 10 times 5
        ' returns 50. Otherwise the count itself is returned, rounded to two decimals.
        If AppConfig.Settings.Enterprise.MedicineQuantityDisplayInUnits Then
            If col_IsDivisible.GetValueOrDefault(1) Then
                Select Case packUnit
                    Case 0
                        pAmount = retVal
                    Case 1
                        vu = pv / (m1 * m2)
                        pAmount = retVal * vu
                    Case 2
                        pAmount = retVal * (m1 * ps)
                End Select
            Else
                pAmount = retVal * pv
            End If
            Return Math.Round(pAmount, 2)
        End If
        Return Math.Round(retVal, 2)
    End Function


    ''' <summary>
    ''' PriceJournal when a price journal key is set, even if a collection journal key is also set;
    ''' CollectionJournal when only that key is set; None when neither is. TotalPriceUB uses the
    ''' same order through the loaded associations.
    ''' </summary>
    Public ReadOnly Property PackagePriceRelation() As DevTypes.PackagePriceRelation
        Get
            If col_PriceJournalID.HasValue OrElse col_CollectionJournalID.HasValue Then
                Return CType(If(col_PriceJournalID.HasValue, Torritix.Common.DevTypes.PackagePriceRelation.PriceJournal, Torritix.Common.DevTypes.PackagePriceRelation.CollectionJournal), Torritix.Common.DevTypes.PackagePriceRelation)
            End If
            Return Common.DevTypes.PackagePriceRelation.None
        End Get
    End Property
    ''' <summary>
    ''' Records at most one missing field per call, because the checks form a single ElseIf chain in
    ''' this order: package size above 0, medicine unit, package type, price unit. A package with
    ''' size 0 and no unit reports only the size. The unit and type checks pass when either the key
    ''' or the associated entity is set, so a newly attached entity that has no key yet still
    ''' counts.
    ''' </summary>
    Public Sub Validate() Implements ILinqToSqlValidate.Validate
        ClearAllErrors()

        If Not (col_PackageSize > 0) Then
            ' The field name is taken from a lambda, so it follows a rename of col_PackageSize.
            AddRequiredField(Torritix.Common.MemberInfo.GetPropertyName(Of Func(Of tbl_MedicinePackage, Single))(Function(w) w.col_PackageSize))
        ElseIf col_MedicineUnitID Is Nothing Then
            If Me.tbl_MedicineUnit Is Nothing Then
                AddRequiredField("tbl_MedicineUnit")
            End If
        ElseIf col_MedicinePackageTypeID Is Nothing Then
            If Me.tbl_MedicinePackageType Is Nothing Then
                AddRequiredField("tbl_MedicinePackageType")
            End If
        ElseIf col_PriceUnitEnumID Is Nothing Then
            AddRequiredField("col_PriceUnitEnumID")
        End If

    End Sub


    ''' <summary>
    ''' LINQ to SQL calls this for each changed package during SubmitChanges. Inserts and updates
    ''' first set the import fields and, for updates, the change date, then validate and throw on
    ''' the first error, so a failing package never gets a price journal. Inserts then get a new
    ''' price journal whose key is written to col_PriceJournalID. Deletes are validated as well, so
    ''' a package missing a required field cannot be deleted until the field is filled.
    ''' </summary>
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        If (action = System.Data.Linq.ChangeAction.Insert OrElse action = System.Data.Linq.ChangeAction.Update) Then
            ' A user id of -1 marks an imported row and is kept; any other value, including
            ' Nothing, is replaced by the current User's UserId.
            If col_UserID = -1 Then
                col_IsImported = 1
                col_IsUpdatedByUser = 1
            Else
                col_UserID = Torritix.Security.User.UserId
                col_IsImported = 0
            End If

            If action = System.Data.Linq.ChangeAction.Update Then
                ' Only updates get a change date; it is taken from the local clock through Now.
                Me.col_Udate = Now
            End If

            Me.Validate()

            ThrowExceptionOnValidationError()
        End If
        If action = System.Data.Linq.ChangeAction.Insert Then
            ' The new journal takes the medicine's name as its price text, so an inserted package
            ' needs tbl_Medicine attached.
            Dim j As New Data.tbl_PriceJournal()
            Dim a As Integer = 0
            j.col_PriceText = tbl_Medicine.col_Medicine
            Using dc As New Data.TorriTixDataContext
                ' The default Medicines account is preferred, then any Medicines account. With
                ' none, the insert fails with a TorriTixException.
                Dim accounts As IQueryable(Of tbl_Account) = From acc In dc.tbl_Accounts Where acc.col_AccountKeyEnumID = DevTypes.AccountKey.Medicines And acc.col_IsDefaultAccount = 1
                If accounts.Any Then
                    a = accounts.First.col_ID
                Else
                    accounts = From acc In dc.tbl_Accounts Where acc.col_AccountKeyEnumID = DevTypes.AccountKey.Medicines
                    If accounts.Any Then
                        a = accounts.First.col_ID
                    Else
                        Throw New TorriTixException("Medicine account missing!")
                    End If
                End If
            End Using

            j.col_AccountIDMedicine = a
            ' The submit has already gathered its rows when this runs, so the new price journal is
            ' saved on its own and the package is inserted with its key.
            Using dc As New Data.TorriTixDataContext
                dc.tbl_PriceJournals.InsertOnSubmit(j)
                dc.SubmitChanges()
            End Using
            ' Assigning the key throws ForeignKeyReferenceAlreadyHasValueException when
            ' tbl_PriceJournal was already loaded or assigned; otherwise it replaces any price
            ' journal key the package had.
            col_PriceJournalID = j.col_ID
        End If

        ' Delete runs the same Validate, and ThrowExceptionOnValidationError stops the submit when
        ' a field is reported.
        If action = System.Data.Linq.ChangeAction.Delete Then
            Validate()
            ThrowExceptionOnValidationError()
        End If
    End Sub

    ''' <summary>
    ''' Wires each child collection to attach and detach callbacks, so adding or removing a child
    ''' sets or clears that child's tbl_MedicinePackage; the parent references start empty, with
    ''' nothing loaded or assigned.
    ''' </summary>
    Public Sub New()
        Me._tbl_HospitaliseMedicinePlans = New System.Data.Linq.EntitySet(Of tbl_HospitaliseMedicinePlan)(AddressOf Me.attach_tbl_HospitaliseMedicinePlans, AddressOf Me.detach_tbl_HospitaliseMedicinePlans)
        Me._tbl_MedicinePackageClinics = New System.Data.Linq.EntitySet(Of tbl_MedicinePackageClinic)(AddressOf Me.attach_tbl_MedicinePackageClinics, AddressOf Me.detach_tbl_MedicinePackageClinics)
        Me._tbl_HospitaliseMedicinePlanTemplates = New System.Data.Linq.EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)(AddressOf Me.attach_tbl_HospitaliseMedicinePlanTemplates, AddressOf Me.detach_tbl_HospitaliseMedicinePlanTemplates)
        Me._tbl_CollectionJournal = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_CollectionJournal))
        Me._tbl_Medicine = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_Medicine))
        Me._tbl_MedicineAdmin = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_MedicineAdmin))
        Me._tbl_MedicinePackageType = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_MedicinePackageType))
        Me._tbl_MedicineUnit = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_MedicineUnit))
        Me._tbl_MedicineUnit1 = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_MedicineUnit))
        Me._tbl_PriceJournal = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_PriceJournal))
    End Sub

    ''' <summary>
    ''' Database-generated identity; AutoSync.OnInsert copies the new value back after an insert,
    ''' and the three child associations use this column as ThisKey.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Every column setter has this shape: no events when the value is unchanged; otherwise
            ' PropertyChanging before the store and PropertyChanged with the column name after it,
            ' which lets the data context record the original value before it changes.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Integer?
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Integer?)
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required key of the parent medicine. Once tbl_Medicine has been loaded or assigned, changing
    ''' this key throws; change the medicine through tbl_Medicine instead, which also updates this
    ''' key.
    ''' </summary>
    <Column(Storage:="_col_MedicineID", DbType:="Int NOT NULL")>
    Public Property col_MedicineID() As Integer
        Get
            Return Me._col_MedicineID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_MedicineID = value) = False) Then
                If Me._tbl_Medicine.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicineID = value
                Me.SendPropertyChanged("col_MedicineID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MedicinePackageTypeID", DbType:="Int")>
    Public Property col_MedicinePackageTypeID() As Integer?
        Get
            Return Me._col_MedicinePackageTypeID
        End Get
        Set(ByVal value As Integer?)
            If (Me._col_MedicinePackageTypeID.Equals(value) = False) Then
                If Me._tbl_MedicinePackageType.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicinePackageTypeID = value
                Me.SendPropertyChanged("col_MedicinePackageTypeID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Multiplier1", DbType:="Int")>
    Public Property col_Multiplier1() As Integer?
        Get
            Return Me._col_Multiplier1
        End Get
        Set(ByVal value As Integer?)
            If (Me._col_Multiplier1.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Multiplier1 = value
                Me.SendPropertyChanged("col_Multiplier1")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Multiplier2", DbType:="Int")>
    Public Property col_Multiplier2() As Integer?
        Get
            Return Me._col_Multiplier2
        End Get
        Set(ByVal value As Integer?)
            If (Me._col_Multiplier2.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Multiplier2 = value
                Me.SendPropertyChanged("col_Multiplier2")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as Real and held as Single; the pricing and quantity code multiplies it as Single or
    ''' widens it to Decimal.
    ''' </summary>
    <Column(Storage:="_col_PackageSize", DbType:="Real NOT NULL")>
    Public Property col_PackageSize() As Single
        Get
            Return Me._col_PackageSize
        End Get
        Set(ByVal value As Single)
            If ((Me._col_PackageSize = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PackageSize = value
                Me.SendPropertyChanged("col_PackageSize")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PrescriptionPrice", DbType:="Money")>
    Public Property col_PrescriptionPrice() As Decimal?
        Get
            Return Me._col_PrescriptionPrice
        End Get
        Set(ByVal value As Decimal?)
            If (Me._col_PrescriptionPrice.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PrescriptionPrice = value
                Me.SendPropertyChanged("col_PrescriptionPrice")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Price unit read by the pricing and billing code, where only 510 and 511 lead to nonzero
    ''' divisors; Validate requires it to be set.
    ''' </summary>
    <Column(Storage:="_col_PriceUnitEnumID", DbType:="Int")>
    Public Property col_PriceUnitEnumID() As Integer?
        Get
            Return Me._col_PriceUnitEnumID
        End Get
        Set(ByVal value As Integer?)
            If (Me._col_PriceUnitEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceUnitEnumID = value
                Me.SendPropertyChanged("col_PriceUnitEnumID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ProductNumber", DbType:="NVarChar(50)")>
    Public Property col_ProductNumber() As String
        Get
            Return Me._col_ProductNumber
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ProductNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ProductNumber = value
                Me.SendPropertyChanged("col_ProductNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Key behind both tbl_MedicineUnit and the MedicineUnit text lookup, guarded like the other
    ''' foreign keys.
    ''' </summary>
    <Column(Storage:="_col_MedicineUnitID", DbType:="Int")>
    Public Property col_MedicineUnitID() As Integer?
        Get
            Return Me._col_MedicineUnitID
        End Get
        Set(ByVal value As Integer?)
            If (Me._col_MedicineUnitID.Equals(value) = False) Then
                If Me._tbl_MedicineUnit.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicineUnitID = value
                Me.SendPropertyChanged("col_MedicineUnitID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Udate", DbType:="DateTime")>
    Public Property col_Udate() As Date?
        Get
            Return Me._col_Udate
        End Get
        Set(ByVal value As Date?)
            If (Me._col_Udate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Udate = value
                Me.SendPropertyChanged("col_Udate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsUpdatedByUser", DbType:="Int")>
    Public Property col_IsUpdatedByUser() As Integer?
        Get
            Return Me._col_IsUpdatedByUser
        End Get
        Set(ByVal value As Integer?)
            If (Me._col_IsUpdatedByUser.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsUpdatedByUser = value
                Me.SendPropertyChanged("col_IsUpdatedByUser")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PriceText", DbType:="NVarChar(50)")>
    Public Property col_PriceText() As String
        Get
            Return Me._col_PriceText
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PriceText, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceText = value
                Me.SendPropertyChanged("col_PriceText")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PriceJournalID", DbType:="Int")>
    Public Property col_PriceJournalID() As Integer?
        Get
            Return Me._col_PriceJournalID
        End Get
        Set(ByVal value As Integer?)
            If (Me._col_PriceJournalID.Equals(value) = False) Then
                If Me._tbl_PriceJournal.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_PriceJournalID = value
                Me.SendPropertyChanged("col_PriceJournalID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required flag that OnValidate sets on every insert and update: 1 for rows whose user id is
    ''' -1, else 0.
    ''' </summary>
    <Column(Storage:="_col_IsImported", DbType:="Int NOT NULL")>
    Public Property col_IsImported() As Integer
        Get
            Return Me._col_IsImported
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsImported = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsImported = value
                Me.SendPropertyChanged("col_IsImported")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer flag that the pricing and billing code reads as divisible when it is nonzero or
    ''' missing.
    ''' </summary>
    <Column(Storage:="_col_IsDivisible", DbType:="Int")>
    Public Property col_IsDivisible() As Integer?
        Get
            Return Me._col_IsDivisible
        End Get
        Set(ByVal value As Integer?)
            If (Me._col_IsDivisible.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsDivisible = value
                Me.SendPropertyChanged("col_IsDivisible")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Discontinued", DbType:="Bit")>
    Public Property col_Discontinued() As Boolean?
        Get
            Return Me._col_Discontinued
        End Get
        Set(ByVal value As Boolean?)
            If (Me._col_Discontinued.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Discontinued = value
                Me.SendPropertyChanged("col_Discontinued")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DiscontinuedDate", DbType:="DateTime")>
    Public Property col_DiscontinuedDate() As Date?
        Get
            Return Me._col_DiscontinuedDate
        End Get
        Set(ByVal value As Date?)
            If (Me._col_DiscontinuedDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DiscontinuedDate = value
                Me.SendPropertyChanged("col_DiscontinuedDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsAvailable", DbType:="Bit")>
    Public Property col_IsAvailable() As Boolean?
        Get
            Return Me._col_IsAvailable
        End Get
        Set(ByVal value As Boolean?)
            If (Me._col_IsAvailable.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsAvailable = value
                Me.SendPropertyChanged("col_IsAvailable")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PackageBrandIdentity", DbType:="NVarChar(100)")>
    Public Property col_PackageBrandIdentity() As String
        Get
            Return Me._col_PackageBrandIdentity
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PackageBrandIdentity, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PackageBrandIdentity = value
                Me.SendPropertyChanged("col_PackageBrandIdentity")
            End If
        End Set
    End Property

    <Column(Storage:="_col_BarCode", DbType:="NVarChar(50)")>
    Public Property col_BarCode() As String
        Get
            Return Me._col_BarCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_BarCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_BarCode = value
                Me.SendPropertyChanged("col_BarCode")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MarketingDate", DbType:="DateTime")>
    Public Property col_MarketingDate() As Date?
        Get
            Return Me._col_MarketingDate
        End Get
        Set(ByVal value As Date?)
            If (Me._col_MarketingDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MarketingDate = value
                Me.SendPropertyChanged("col_MarketingDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_TempDiscontinuedDate", DbType:="DateTime")>
    Public Property col_TempDiscontinuedDate() As Date?
        Get
            Return Me._col_TempDiscontinuedDate
        End Get
        Set(ByVal value As Date?)
            If (Me._col_TempDiscontinuedDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TempDiscontinuedDate = value
                Me.SendPropertyChanged("col_TempDiscontinuedDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PackageSPC", DbType:="NVarChar(200)")>
    Public Property col_PackageSPC() As String
        Get
            Return Me._col_PackageSPC
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PackageSPC, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PackageSPC = value
                Me.SendPropertyChanged("col_PackageSPC")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PackageText", DbType:="NVarChar(255)")>
    Public Property col_PackageText() As String
        Get
            Return Me._col_PackageText
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PackageText, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PackageText = value
                Me.SendPropertyChanged("col_PackageText")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CollectionJournalID", DbType:="Int")>
    Public Property col_CollectionJournalID() As Integer?
        Get
            Return Me._col_CollectionJournalID
        End Get
        Set(ByVal value As Integer?)
            If (Me._col_CollectionJournalID.Equals(value) = False) Then
                If Me._tbl_CollectionJournal.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_CollectionJournalID = value
                Me.SendPropertyChanged("col_CollectionJournalID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MedicineAdminID", DbType:="Int")>
    Public Property col_MedicineAdminID() As Integer?
        Get
            Return Me._col_MedicineAdminID
        End Get
        Set(ByVal value As Integer?)
            If (Me._col_MedicineAdminID.Equals(value) = False) Then
                If Me._tbl_MedicineAdmin.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicineAdminID = value
                Me.SendPropertyChanged("col_MedicineAdminID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Read by UnitPrice, which uses values 1 and 2, and by GetBillQuantityBasedOnDistributionUnit,
    ''' which uses 0 to 2 and reads a missing value as 1.
    ''' </summary>
    <Column(Storage:="_col_DistributionUnit", DbType:="Int")>
    Public Property col_DistributionUnit() As Integer?
        Get
            Return Me._col_DistributionUnit
        End Get
        Set(ByVal value As Integer?)
            If (Me._col_DistributionUnit.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DistributionUnit = value
                Me.SendPropertyChanged("col_DistributionUnit")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Key behind tbl_MedicineUnit1 and DefaultMedicineUnit.
    ''' </summary>
    <Column(Storage:="_col_DefaultMedicineUnitID", DbType:="Int")>
    Public Property col_DefaultMedicineUnitID() As Integer?
        Get
            Return Me._col_DefaultMedicineUnitID
        End Get
        Set(ByVal value As Integer?)
            If (Me._col_DefaultMedicineUnitID.Equals(value) = False) Then
                If Me._tbl_MedicineUnit1.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_DefaultMedicineUnitID = value
                Me.SendPropertyChanged("col_DefaultMedicineUnitID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MedicinePackage", DbType:="NVarChar(100)")>
    Public Property col_MedicinePackage() As String
        Get
            Return Me._col_MedicinePackage
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_MedicinePackage, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MedicinePackage = value
                Me.SendPropertyChanged("col_MedicinePackage")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Child sets are replaced with Assign, which keeps this EntitySet instance and its callbacks
    ''' instead of swapping the field.
    ''' </summary>
    <Association(Name:="tbl_MedicinePackage_tbl_HospitaliseMedicinePlan", Storage:="_tbl_HospitaliseMedicinePlans", ThisKey:="col_ID", OtherKey:="col_MedicinePackageID")>
    Public Property tbl_HospitaliseMedicinePlans() As System.Data.Linq.EntitySet(Of tbl_HospitaliseMedicinePlan)
        Get
            Return Me._tbl_HospitaliseMedicinePlans
        End Get
        Set(ByVal value As System.Data.Linq.EntitySet(Of tbl_HospitaliseMedicinePlan))
            Me._tbl_HospitaliseMedicinePlans.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_MedicinePackage_tbl_MedicinePackageClinic", Storage:="_tbl_MedicinePackageClinics", ThisKey:="col_ID", OtherKey:="col_MedicinePackageID")>
    Public Property tbl_MedicinePackageClinics() As System.Data.Linq.EntitySet(Of tbl_MedicinePackageClinic)
        Get
            Return Me._tbl_MedicinePackageClinics
        End Get
        Set(ByVal value As System.Data.Linq.EntitySet(Of tbl_MedicinePackageClinic))
            Me._tbl_MedicinePackageClinics.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_MedicinePackage_tbl_HospitaliseMedicinePlanTemplate", Storage:="_tbl_HospitaliseMedicinePlanTemplates", ThisKey:="col_ID", OtherKey:="col_MedicinePackageID")>
    Public Property tbl_HospitaliseMedicinePlanTemplates() As System.Data.Linq.EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)
        Get
            Return Me._tbl_HospitaliseMedicinePlanTemplates
        End Get
        Set(ByVal value As System.Data.Linq.EntitySet(Of tbl_HospitaliseMedicinePlanTemplate))
            Me._tbl_HospitaliseMedicinePlanTemplates.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Every parent reference setter follows this pattern. When the parent changes, or none has
    ''' been loaded or assigned yet, the package leaves the old parent's tbl_MedicinePackages and
    ''' joins the new one's. It copies the new parent's key into the key column, which becomes
    ''' Nothing when the parent is cleared. The key field is written directly, so the key property's
    ''' guard and events are skipped.
    ''' </summary>
    <Association(Name:="tbl_CollectionJournal_tbl_MedicinePackage", Storage:="_tbl_CollectionJournal", ThisKey:="col_CollectionJournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_CollectionJournal() As tbl_CollectionJournal
        Get
            Return Me._tbl_CollectionJournal.Entity
        End Get
        Set(ByVal value As tbl_CollectionJournal)
            Dim previousValue As tbl_CollectionJournal = Me._tbl_CollectionJournal.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_CollectionJournal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_CollectionJournal.Entity = Nothing
                    previousValue.tbl_MedicinePackages.Remove(Me)
                End If
                Me._tbl_CollectionJournal.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_MedicinePackages.Add(Me)
                    Me._col_CollectionJournalID = New Integer?(value.col_ID)
                Else
                    Me._col_CollectionJournalID = New Integer?()
                End If
                Me.SendPropertyChanged("tbl_CollectionJournal")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DeleteOnNull means that setting tbl_Medicine to Nothing and then submitting deletes the
    ''' package instead of leaving it without a medicine; the required key is reset to 0 in that
    ''' case.
    ''' </summary>
    <Association(Name:="tbl_Medicine_tbl_MedicinePackage", Storage:="_tbl_Medicine", ThisKey:="col_MedicineID", OtherKey:="col_ID", IsForeignKey:=True, DeleteOnNull:=True, DeleteRule:="CASCADE")>
    Public Property tbl_Medicine() As tbl_Medicine
        Get
            Return Me._tbl_Medicine.Entity
        End Get
        Set(ByVal value As tbl_Medicine)
            Dim previousValue As tbl_Medicine = Me._tbl_Medicine.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Medicine.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Medicine.Entity = Nothing
                    previousValue.tbl_MedicinePackages.Remove(Me)
                End If
                Me._tbl_Medicine.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_MedicinePackages.Add(Me)
                    Me._col_MedicineID = value.col_ID
                Else
                    Me._col_MedicineID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Medicine")
            End If
        End Set
    End Property

    <Association(Name:="tbl_MedicineAdmin_tbl_MedicinePackage", Storage:="_tbl_MedicineAdmin", ThisKey:="col_MedicineAdminID", OtherKey:="col_ID", IsForeignKey:=True, DeleteRule:="SET NULL")>
    Public Property tbl_MedicineAdmin() As tbl_MedicineAdmin
        Get
            Return Me._tbl_MedicineAdmin.Entity
        End Get
        Set(ByVal value As tbl_MedicineAdmin)
            Dim previousValue As tbl_MedicineAdmin = Me._tbl_MedicineAdmin.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_MedicineAdmin.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_MedicineAdmin.Entity = Nothing
                    previousValue.tbl_MedicinePackages.Remove(Me)
                End If
                Me._tbl_MedicineAdmin.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_MedicinePackages.Add(Me)
                    Me._col_MedicineAdminID = New Integer?(value.col_ID)
                Else
                    Me._col_MedicineAdminID = New Integer?()
                End If
                Me.SendPropertyChanged("tbl_MedicineAdmin")
            End If
        End Set
    End Property

    <Association(Name:="tbl_MedicinePackageType_tbl_MedicinePackage", Storage:="_tbl_MedicinePackageType", ThisKey:="col_MedicinePackageTypeID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_MedicinePackageType() As tbl_MedicinePackageType
        Get
            Return Me._tbl_MedicinePackageType.Entity
        End Get
        Set(ByVal value As tbl_MedicinePackageType)
            Dim previousValue As tbl_MedicinePackageType = Me._tbl_MedicinePackageType.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_MedicinePackageType.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_MedicinePackageType.Entity = Nothing
                    previousValue.tbl_MedicinePackages.Remove(Me)
                End If
                Me._tbl_MedicinePackageType.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_MedicinePackages.Add(Me)
                    Me._col_MedicinePackageTypeID = New Integer?(value.col_ID)
                Else
                    Me._col_MedicinePackageTypeID = New Integer?()
                End If
                Me.SendPropertyChanged("tbl_MedicinePackageType")
            End If
        End Set
    End Property

    <Association(Name:="tbl_MedicineUnit_tbl_MedicinePackage", Storage:="_tbl_MedicineUnit", ThisKey:="col_MedicineUnitID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_MedicineUnit() As tbl_MedicineUnit
        Get
            Return Me._tbl_MedicineUnit.Entity
        End Get
        Set(ByVal value As tbl_MedicineUnit)
            Dim previousValue As tbl_MedicineUnit = Me._tbl_MedicineUnit.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_MedicineUnit.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_MedicineUnit.Entity = Nothing
                    previousValue.tbl_MedicinePackages.Remove(Me)
                End If
                Me._tbl_MedicineUnit.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_MedicinePackages.Add(Me)
                    Me._col_MedicineUnitID = New Integer?(value.col_ID)
                Else
                    Me._col_MedicineUnitID = New Integer?()
                End If
                Me.SendPropertyChanged("tbl_MedicineUnit")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the default unit, except that the package joins the unit's
    ''' tbl_MedicinePackages1 collection.
    ''' </summary>
    <Association(Name:="tbl_MedicineUnit_tbl_MedicinePackage1", Storage:="_tbl_MedicineUnit1", ThisKey:="col_DefaultMedicineUnitID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_MedicineUnit1() As tbl_MedicineUnit
        Get
            Return Me._tbl_MedicineUnit1.Entity
        End Get
        Set(ByVal value As tbl_MedicineUnit)
            Dim previousValue As tbl_MedicineUnit = Me._tbl_MedicineUnit1.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_MedicineUnit1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_MedicineUnit1.Entity = Nothing
                    previousValue.tbl_MedicinePackages1.Remove(Me)
                End If
                Me._tbl_MedicineUnit1.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_MedicinePackages1.Add(Me)
                    Me._col_DefaultMedicineUnitID = New Integer?(value.col_ID)
                Else
                    Me._col_DefaultMedicineUnitID = New Integer?()
                End If
                Me.SendPropertyChanged("tbl_MedicineUnit1")
            End If
        End Set
    End Property

    ''' <summary>
    ''' OnValidate sets this key on insert, and TotalPriceUB reads this entity before the collection
    ''' journal.
    ''' </summary>
    <Association(Name:="tbl_PriceJournal_tbl_MedicinePackage", Storage:="_tbl_PriceJournal", ThisKey:="col_PriceJournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_PriceJournal() As tbl_PriceJournal
        Get
            Return Me._tbl_PriceJournal.Entity
        End Get
        Set(ByVal value As tbl_PriceJournal)
            Dim previousValue As tbl_PriceJournal = Me._tbl_PriceJournal.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_PriceJournal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_PriceJournal.Entity = Nothing
                    previousValue.tbl_MedicinePackages.Remove(Me)
                End If
                Me._tbl_PriceJournal.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_MedicinePackages.Add(Me)
                    Me._col_PriceJournalID = New Integer?(value.col_ID)
                Else
                    Me._col_PriceJournalID = New Integer?()
                End If
                Me.SendPropertyChanged("tbl_PriceJournal")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises PropertyChanging with the shared, empty-named args; no property name is passed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' These callbacks run when a child is added to or removed from the matching EntitySet. Each
    ''' raises PropertyChanging on this package and then sets or clears the child's back reference.
    ''' </summary>
    Private Sub attach_tbl_HospitaliseMedicinePlans(ByVal entity As tbl_HospitaliseMedicinePlan)
        Me.SendPropertyChanging()
        entity.tbl_MedicinePackage = Me
    End Sub

    Private Sub detach_tbl_HospitaliseMedicinePlans(ByVal entity As tbl_HospitaliseMedicinePlan)
        Me.SendPropertyChanging()
        entity.tbl_MedicinePackage = Nothing
    End Sub

    Private Sub attach_tbl_MedicinePackageClinics(ByVal entity As tbl_MedicinePackageClinic)
        Me.SendPropertyChanging()
        entity.tbl_MedicinePackage = Me
    End Sub

    Private Sub detach_tbl_MedicinePackageClinics(ByVal entity As tbl_MedicinePackageClinic)
        Me.SendPropertyChanging()
        entity.tbl_MedicinePackage = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseMedicinePlanTemplates(ByVal entity As tbl_HospitaliseMedicinePlanTemplate)
        Me.SendPropertyChanging()
        entity.tbl_MedicinePackage = Me
    End Sub

    Private Sub detach_tbl_HospitaliseMedicinePlanTemplates(ByVal entity As tbl_HospitaliseMedicinePlanTemplate)
        Me.SendPropertyChanging()
        entity.tbl_MedicinePackage = Nothing
    End Sub
End Class
