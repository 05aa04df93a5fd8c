Imports Torritix.AppConfig
Imports Torritix.Common
Imports Torritix.Common.Bll
Imports Torritix.Security
Imports Torritix.Utility
Imports Xunit

Public Class CommonTests

    <Fact>
    Public Sub EnterpriseSettingsReadBackAsSaved()
        ' The enterprise settings are shared static state that other tests read. The three values
        ' are captured here and restored in the Finally block, whatever the assertions do.
        Dim oldCountry = Settings.Enterprise.CountryCode
        Dim oldCheck = Settings.Enterprise.LastUpdateCheck
        Dim oldPricedBy = Settings.Enterprise.MedicinesArePricedBy
        Try
            Settings.Enterprise.CountryCode = "no"
            Settings.Enterprise.LastUpdateCheck = New Date(2021, 3, 4, 5, 6, 7)
            Settings.Enterprise.MedicinesArePricedBy = Enums.MedicinesPricedBy.Volume
            ' DeserializeSettings(True) runs after the writes. The asserts therefore check that
            ' the written values survive it and that EnterpriseDataDeserialized is set, not just
            ' that the setters echo their input.
            Settings.Enterprise.DeserializeSettings(True)
            Assert.True(Settings.EnterpriseDataDeserialized)
            Assert.Equal("no", Settings.Enterprise.CountryCode)
            Assert.Equal(New Date(2021, 3, 4, 5, 6, 7), Settings.Enterprise.LastUpdateCheck)
            Assert.Equal(Enums.MedicinesPricedBy.Volume, Settings.Enterprise.MedicinesArePricedBy)
        Finally
            Settings.Enterprise.CountryCode = oldCountry
            Settings.Enterprise.LastUpdateCheck = oldCheck
            Settings.Enterprise.MedicinesArePricedBy = oldPricedBy
        End Try
    End Sub

    <Fact>
    Public Sub SettingOfAnotherCountryIsNotAvailable()
        Dim old = Settings.Enterprise.CountryCode
        Try
            ' With "se" the Vipps setting is unavailable and the Klarna one is available.
            ' Switching to "no" makes Vipps available. So availability follows the current
            ' CountryCode each time it is asked, not a value fixed earlier.
            Settings.Enterprise.CountryCode = "se"
            Assert.False(Settings.Clinic.IsAvaiableForCountry("VippsPaymentAccountID"))
            Assert.True(Settings.Clinic.IsAvaiableForCountry("KlarnaPaymentAccountID"))
            Settings.Enterprise.CountryCode = "no"
            Assert.True(Settings.Clinic.IsAvaiableForCountry("VippsPaymentAccountID"))
        Finally
            Settings.Enterprise.CountryCode = old
        End Try
    End Sub

    <Fact>
    Public Sub SpeedLoginEncryptionRoundTripsAndIsStable()
        Dim cipher = Encryption.Encrypt("11234", Algorithm.RSA)
        ' The cipher text is pinned, so encryption must be deterministic. A second call on the
        ' same input must give the same string, and decryption must give back the input, including
        ' the non-ASCII letter in the last case.
        Assert.Equal("2q/j+pjAWkQsOQkm02bPvA==", cipher)
        Assert.Equal(cipher, Encryption.Encrypt("11234", Algorithm.RSA))
        Assert.Equal("11234", Encryption.Decrypt(cipher, Algorithm.RSA))
        Assert.Equal("Påske 9", Encryption.Decrypt(Encryption.Encrypt("Påske 9", Algorithm.RSA), Algorithm.RSA))
    End Sub

    <Fact>
    Public Sub ClinicNameIsDecrypted()
        Assert.Equal("Dyreklinikken Syd", CryptHelper.fPviDecrypt("c/sIzbXfouE7l2K9DCFIXzkjam/GcHRixlSlE0Z0WXQ="))
        ' Text that is not cipher text comes back from fPviDecrypt unchanged rather than raising
        ' an error.
        Assert.Equal("Plain name", CryptHelper.fPviDecrypt("Plain name"))
    End Sub

    <Fact>
    Public Sub MergeCodesTurnIntoNamesAndBack()
        ' In the stored RTF a merge code is a number between escaped braces. The editable form
        ' replaces each number with its display name, and converting back must reproduce the
        ' stored text exactly.
        Dim stored = "{\rtf1 Dear owner of \{10\}, see you \{44\}.}"
        Dim editable = MergeCodes.ChangeMergeCodesToMergeCodeNames(stored)
        Assert.Equal("{\rtf1 Dear owner of \{Animal name\}, see you \{Next treatment\}.}", editable)
        Assert.Equal(stored, MergeCodes.ChangeMergeCodeNamesToMergeCodes(editable))
        Assert.Equal("\{23\}", MergeCodes.ReportTitle.Id)
    End Sub

    <Fact>
    Public Sub FormattingInsideAMergeFieldIsCleaned()
        ' Formatting inside each escaped-brace field is removed and only its text is kept. The
        ' color switch in "Animal\cf1  name" is dropped to give "Animal name", and the bold group
        ' in "2{\b 3}" is dropped to give "23". Text outside the fields is left alone.
        Dim cleaned = MergeFieldsCleaner.CleanDocument("{\rtf1 \{Animal\cf1  name\} and \{2{\b 3}\}}", "\{", "\}")
        Assert.Equal("{\rtf1 \{Animal name\} and \{23\}}", cleaned)
    End Sub

    <Fact>
    Public Sub MergeValuesAreEscapedForRtf()
        Assert.Equal("\u197?se \{x\}\line b\\c", MergeFieldsCleaner.GetRtfString("Åse {x}" & vbCrLf & "b\c"))
    End Sub

    <Fact>
    Public Sub SessionHoldsTheSignedInUserUntilSignOut()
        ' Sign-in fills the static session. SignOut sits in Finally so the session is reset even
        ' when an assertion fails, and the checks after the block rely on that reset.
        User.SignIn(7, "anna", "Anna Berg", 2, "Client", 3, "Department", 4, "Clinic")
        Try
            Assert.Equal(7, User.UserId)
            Assert.Equal(3, User.DepartmentId)
            User.UserLanguageCode = "da"
            ' The user's language code drives LookupSystem.LanguageCode. After sign-out the last
            ' assertion shows it falls back to the enterprise language.
            Assert.Equal("da", LookupSystem.LanguageCode)
        Finally
            User.SignOut()
        End Try
        Assert.Equal(0, User.UserId)
        Assert.Equal(0, User.AccountClientId)
        Assert.False(User.IsAllianceAdministrator)
        Assert.Equal(Settings.Enterprise.LanguageCode, LookupSystem.LanguageCode)
    End Sub

    <Fact>
    Public Sub SearchNeedsEveryWord()
        Dim q As New SearchQuery("anna 1234")
        ' The Nothing entry must be tolerated. Both query words, "anna" and "1234", occur in these
        ' values, "anna" differing from "Anna Berg" only in case and "1234" inside the phone
        ' number, so AllMatched is true and the score is 3 for this list.
        Dim values As New ValueList From {"Anna Berg", Nothing, "070-1234"}
        Dim result = q.Matches(values)
        Assert.True(q.AllMatched)
        Assert.Equal(3, result.Score)
        ' ClearMatched resets which words have matched. A list holding only "Anna" then leaves
        ' "1234" unmatched, and AllMatched turns false.
        q.ClearMatched()
        q.Matches(New ValueList From {"Anna"})
        Assert.False(q.AllMatched)
    End Sub

    <Fact>
    Public Sub InvalidSwedishPersonalNumberIsRefused()
        ' A failed check makes IsValidPID throw FormatException rather than return False. The date
        ' of birth comes from the first eight digits of the twelve-digit form: 19121212 gives
        ' 1912-12-12.
        Assert.True(SSNValidation.IsValidPID("19121212-1212"))
        Assert.Throws(Of FormatException)(Function() SSNValidation.IsValidPID("19121212-1213"))
        Assert.Equal(New Date(1912, 12, 12), NumberHelper.GetDateOfBirthFromSwedishPID("191212121212"))
    End Sub

End Class
