''' <summary>
''' Holds one account split of a bill line: a sub-id, an account number and name, and amounts
''' excluding and including VAT. BillItem keeps these in its BillItemAccounts list, which each of
''' its parameterised constructors starts empty.
''' </summary>
Public Class BillItemAccount
    ''' <summary>
    ''' Only the properties below and the constructor touch these fields. The class declares no
    ''' parameterless constructor, so every instance starts with all five values set.
    ''' </summary>
    Private m_BillSubId As Integer
    Private m_AccountNumber As String
    Private m_AccountName As String
    Private m_AmountExcludingVAT As Decimal
    Private m_AmountIncludingVAT As Decimal

    Public Property BillSubId As Integer
        Get
            Return m_BillSubId
        End Get
        Set(ByVal value As Integer)
            Me.m_BillSubId = value
        End Set
    End Property

    Public Property AccountNumber() As String
        Get
            Return m_AccountNumber
        End Get
        Set(ByVal value As String)
            Me.m_AccountNumber = value
        End Set
    End Property

    Public Property AccountName() As String
        Get
            Return m_AccountName
        End Get
        Set(ByVal value As String)
            Me.m_AccountName = value
        End Set
    End Property

    Public Property AmountExcludingVAT() As Decimal
        Get
            Return m_AmountExcludingVAT
        End Get
        Set(ByVal value As Decimal)
            Me.m_AmountExcludingVAT = value
        End Set
    End Property

    Public Property AmountIncludingVAT() As Decimal
        Get
            Return m_AmountIncludingVAT
        End Get
        Set(ByVal value As Decimal)
            Me.m_AmountIncludingVAT = value
        End Set
    End Property


    ''' <summary>
    ''' Stores each argument unchanged, with no validation and no VAT calculation.
    ''' </summary>
    Public Sub New(ByVal pBillSubId As Integer, ByVal pAccountNumber As String, ByVal pAccountName As String, ByVal pAmountExcludingVAT As Decimal, ByVal pAmountIncludingVAT As Decimal)
        Me.m_BillSubId = pBillSubId
        Me.m_AccountNumber = pAccountNumber
        Me.m_AccountName = pAccountName
        Me.m_AmountExcludingVAT = pAmountExcludingVAT
        Me.m_AmountIncludingVAT = pAmountIncludingVAT
    End Sub
End Class
