' Strongly-typed access to GlossaryRes.resx.
Namespace Torritix.Common.Resources

    ''' <summary>Single words and terms.</summary>
    Public Class GlossaryRes

        Private Shared resourceMan As Global.System.Resources.ResourceManager
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        Public Shared ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Torritix.Common.Resources.GlossaryRes", GetType(GlossaryRes).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Public Shared ReadOnly Property _To As String
            Get
                Return ResourceManager.GetString("_To", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Address As String
            Get
                Return ResourceManager.GetString("Address", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Batch As String
            Get
                Return ResourceManager.GetString("Batch", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Bird As String
            Get
                Return ResourceManager.GetString("Bird", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Ca As String
            Get
                Return ResourceManager.GetString("Ca", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Cancelled As String
            Get
                Return ResourceManager.GetString("Cancelled", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CashSales As String
            Get
                Return ResourceManager.GetString("CashSales", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Cat As String
            Get
                Return ResourceManager.GetString("Cat", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Cattle As String
            Get
                Return ResourceManager.GetString("Cattle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property City As String
            Get
                Return ResourceManager.GetString("City", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ContactType As String
            Get
                Return ResourceManager.GetString("ContactType", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Container As String
            Get
                Return ResourceManager.GetString("Container", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Copy As String
            Get
                Return ResourceManager.GetString("Copy", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CreditNote As String
            Get
                Return ResourceManager.GetString("CreditNote", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CustomerSearchResultCount As String
            Get
                Return ResourceManager.GetString("CustomerSearchResultCount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DateOfBirth As String
            Get
                Return ResourceManager.GetString("DateOfBirth", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Delivery As String
            Get
                Return ResourceManager.GetString("Delivery", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Dog As String
            Get
                Return ResourceManager.GetString("Dog", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Donkey As String
            Get
                Return ResourceManager.GetString("Donkey", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Duck As String
            Get
                Return ResourceManager.GetString("Duck", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FormName As String
            Get
                Return ResourceManager.GetString("FormName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Goat As String
            Get
                Return ResourceManager.GetString("Goat", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Hen As String
            Get
                Return ResourceManager.GetString("Hen", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Horse As String
            Get
                Return ResourceManager.GetString("Horse", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Insurance As String
            Get
                Return ResourceManager.GetString("Insurance", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Invoice As String
            Get
                Return ResourceManager.GetString("Invoice", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property License As String
            Get
                Return ResourceManager.GetString("License", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Months As String
            Get
                Return ResourceManager.GetString("Months", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Name As String
            Get
                Return ResourceManager.GetString("Name", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property None As String
            Get
                Return ResourceManager.GetString("None", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Offer As String
            Get
                Return ResourceManager.GetString("Offer", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Order As String
            Get
                Return ResourceManager.GetString("Order", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Ostrich As String
            Get
                Return ResourceManager.GetString("Ostrich", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OtherPoultry As String
            Get
                Return ResourceManager.GetString("OtherPoultry", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Package As String
            Get
                Return ResourceManager.GetString("Package", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PhoneNumber As String
            Get
                Return ResourceManager.GetString("PhoneNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Pig As String
            Get
                Return ResourceManager.GetString("Pig", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Poultry As String
            Get
                Return ResourceManager.GetString("Poultry", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReferenceValue As String
            Get
                Return ResourceManager.GetString("ReferenceValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Reindeer As String
            Get
                Return ResourceManager.GetString("Reindeer", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Seed As String
            Get
                Return ResourceManager.GetString("Seed", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Sheep As String
            Get
                Return ResourceManager.GetString("Sheep", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SocialSecurityNo As String
            Get
                Return ResourceManager.GetString("SocialSecurityNo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Soon As String
            Get
                Return ResourceManager.GetString("Soon", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Status As String
            Get
                Return ResourceManager.GetString("Status", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TableName As String
            Get
                Return ResourceManager.GetString("TableName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Text As String
            Get
                Return ResourceManager.GetString("Text", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Type As String
            Get
                Return ResourceManager.GetString("Type", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Unknown As String
            Get
                Return ResourceManager.GetString("Unknown", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Weeks As String
            Get
                Return ResourceManager.GetString("Weeks", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Years As String
            Get
                Return ResourceManager.GetString("Years", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ZipCode As String
            Get
                Return ResourceManager.GetString("ZipCode", resourceCulture)
            End Get
        End Property

    End Class

End Namespace
