' Groups account keys into fixed sets (payment, cash and item accounts) and returns each set as a
' new list of integers. It also reads clinic settings for external payment account IDs, and
' decides the sign of an amount. IsPaymentAccount is a separate membership test that
' GetAmountSignBasedOnTransaction uses to choose that sign. No state is kept between calls.
Imports Torritix.Common.DevTypes

Public Class AccountGroups

    ''' <summary>
    ''' The Accounts that indicate a Bankbetalning (payment).
    ''' </summary>
    Public Shared Function PaymentAccounts() As List(Of Integer)
        ' A new list is built on every call, so a caller may change it without affecting later
        ' calls; each enum key is stored as its integer value.
        Dim pAccountList As List(Of Integer) = New List(Of Integer)
        With pAccountList
            .Add(AccountKey.Bankkonto)
            .Add(AccountKey.Bankkort)
            .Add(AccountKey.BankkortLocal)
            .Add(AccountKey.Csv)
            .Add(AccountKey.Check)
            .Add(AccountKey.KlarnaAccount)
            .Add(AccountKey.VippsAccount)
        End With
        Return pAccountList
    End Function

    ''' <summary>
    ''' Checks the same seven keys that PaymentAccounts lists, but does not use that list, so the
    ''' two must be edited together to keep agreeing.
    ''' </summary>
    Public Shared Function IsPaymentAccount(pAccountKey As AccountKey) As Boolean
        Select Case pAccountKey
            Case AccountKey.BankkortLocal, AccountKey.Bankkort, AccountKey.Bankkonto, AccountKey.Check, _
                AccountKey.Csv, AccountKey.KlarnaAccount, AccountKey.VippsAccount
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Adds Kontant and leaves out Csv, Check and KlarnaAccount compared with the payment set.
    ''' </summary>
    Public Shared Function CashAccounts() As List(Of Integer)
        Dim pAccountList As List(Of Integer) = New List(Of Integer)
        With pAccountList
            .Add(AccountKey.Bankkonto)
            .Add(AccountKey.Bankkort)
            .Add(AccountKey.BankkortLocal)
            .Add(AccountKey.Kontant)
            .Add(AccountKey.VippsAccount)
        End With
        Return pAccountList
    End Function

    Public Shared Function ItemAccounts() As List(Of Integer)
        Dim pAccountList As List(Of Integer) = New List(Of Integer)
        With pAccountList
            .Add(AccountKey.Veterinary)
            .Add(AccountKey.Medicine)
            .Add(AccountKey.Food)
            .Add(AccountKey.Surgical_instruments)
            .Add(AccountKey.Analyses)
            .Add(AccountKey.Accessories)
            .Add(AccountKey.Vaccines)
            .Add(AccountKey.KlarnaAccount)
        End With
        Return pAccountList
    End Function

    ''' <remarks>
    ''' If there are no accountkeys, return an empty list
    ''' Important to always add alowed paymentaccounts to this Function in a ClinicSpecific file
    ''' </remarks>
    Public Shared Function ExternalPaymentAccounts() As List(Of Integer)
        ' Holds configured account IDs taken from settings, not AccountKey members, so it ends
        ' with zero, one or two entries.
        Dim accounts = New List(Of Integer)

        With accounts
            ' An ID is added only when its setting is available for the clinic's country and is
            ' non-zero; 0 means the account is not configured.
            If AppConfig.Settings.Clinic.IsAvaiableForCountry("KlarnaPaymentAccountID") AndAlso
                AppConfig.Settings.Clinic.KlarnaPaymentAccountID <> 0 Then

                .Add(AppConfig.Settings.Clinic.KlarnaPaymentAccountID)
            End If
            If AppConfig.Settings.Clinic.IsAvaiableForCountry("VippsPaymentAccountID") AndAlso
                AppConfig.Settings.Clinic.VippsPaymentAccountID <> 0 Then

                .Add(AppConfig.Settings.Clinic.VippsPaymentAccountID)
            End If
        End With
        Return accounts

    End Function

    ''' <summary>
    ''' Krediterad belopp der transaktioner result are accounts that indicate payment ska vara negative
    ''' </summary>
    Public Shared Function GetAmountSignBasedOnTransaction(pDebitCredit As DebitCredit, pAccountKey As AccountKey, pAmount As Decimal) As Decimal
        ' Credit on a payment account and debit on any other account are negated. For 100: Credit
        ' with Bankkort gives -100, Credit with Medicine 100, Debit with Bankkort 100, Debit with
        ' Medicine -100. Any value other than Credit takes the debit path.
        If pDebitCredit = DebitCredit.Credit Then
            If IsPaymentAccount(pAccountKey) Then
                Return pAmount * (-1D)
            Else
                Return pAmount
            End If
        End If

        If IsPaymentAccount(pAccountKey) Then
            Return pAmount
        Else
            Return pAmount * (-1D)
        End If
    End Function

End Class
