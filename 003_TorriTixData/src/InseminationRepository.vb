' Builds display text for insemination records. It looks up a service name among the salary codes,
' then formats a title and a detail line. The layout of each is chosen by case-insensitive
' substrings of the service name. Only the lookup uses the context passed to the constructor; the
' two builders work purely on the record and service text they receive.
Imports Torritix.Common
Imports Torritix.Common.Resources

Public Class InseminationRepository
    Private ReadOnly Context As TorriTixDataContext
    Public Sub New(DbContext As TorriTixDataContext)
        Context = DbContext
    End Sub

    ''' <summary>
    ''' Returns the text of the first salary code equal to pCode, or an empty string when none
    ''' matches, so callers never get Nothing back.
    ''' </summary>
    Public Function GetInseminationServiceName(pCode As String) As String

        Dim lName As String = String.Empty
        Dim lService As tbl_SalaryCode = Context.tbl_SalaryCodes.FirstOrDefault(Function(s) s.col_SalaryCode = pCode)
        If lService IsNot Nothing Then
            lName = lService.col_SalaryCodeText
        End If
        Return lName
    End Function

    'NO
    Public Function BuildInseminationTitleNO(pInsemination As tbl_Insemination, pService As String) As String
        ' pService must not be Nothing, because ToLower is called on it. Only services containing
        ' "drek" get a result sign; any other service is returned as given.
        Dim lLowercase As String = pService.ToLower()
        If lLowercase.Contains("drek") Then
            Dim lGenoCode = ""
            With pInsemination
                lGenoCode = .col_GenoCode & .col_Testingcode

            End With


            Dim lResultSign As String = String.Empty
            ' The checks run in the order 2, 1, 0, so "2" outranks the others: a joined code "10"
            ' yields " + " and "12" yields " ? ". With no such digit the sign stays empty, and the
            ' title ends in a single trailing space.
            If lGenoCode Is Nothing OrElse lGenoCode.Contains("2") Then
                lResultSign = " ? "
            ElseIf lGenoCode.Contains("1") Then
                lResultSign = " + "
            ElseIf lGenoCode.Contains("0") Then
                lResultSign = " - "
            End If
            Return pService & " " & lResultSign
        Else
            Return pService
        End If
    End Function

    'NO
    Public Function BuildInseminationDetailStringNO(pInsemination As tbl_Insemination, pService As String, Optional pPrependText As String = Nothing) As String
        Dim lDetail As String = String.Empty
        With pInsemination
            ' Job 1: Os: <<col_MaleNumber>>  Nr: <<col_FreezingNumber>>
            ' Job 4: Os: <<col_MaleNumber>>  Nr: <<col_FreezingNumber>>
            ' Job 2: Nr: <<col_FreezingNumber>> 
            ' Job 5: Nr: <<col_FreezingNumber>>
            ' Rör nr:<<col_ContainerNumber>>

            If String.IsNullOrWhiteSpace(pPrependText) Then pPrependText = pService

            ' The first matching substring decides the layout, in the order embryo, ins, drek,
            ' other. A service containing both "embryo" and "ins" therefore gets the embryo
            ' layout.
            Dim lLowercase As String = pService.ToLower()
            If lLowercase.Contains("embryo") Then
                lDetail = pPrependText & ": " & .col_EmbryoNumber & " - " & GlossaryRes.Container & ": " & .col_ContainerNumber
            ElseIf lLowercase.Contains("ins") Then
                lDetail = pPrependText & " - " & GlossaryRes.Seed & ": " & .col_MaleNumber & " - " & GlossaryRes.Batch & ": " & .col_FreezingNumber
                ' The Type segment appears only when the joined sexed-semen and semen-code text is
                ' non-empty. With both blank the result reads like "X - Seed: 12 - Batch: 3 -
                ' Container: 7", using the localized GlossaryRes labels.
                Dim lSexedSemen As String = .col_SexedSemen & .col_SemenCode
                If Not String.IsNullOrEmpty(lSexedSemen) Then
                    lDetail &= " - " & GlossaryRes.Type & ": " & lSexedSemen
                End If
                lDetail &= " - " & GlossaryRes.Container & ": " & .col_ContainerNumber
            ElseIf lLowercase.Contains("drek") Then
                lDetail = pPrependText & ": " & .col_GenoCode & .col_Testingcode & " - " & GlossaryRes.Container & ": " & .col_ContainerNumber
            Else
                lDetail = pPrependText & " - " & GlossaryRes.Container & ": " & .col_ContainerNumber
            End If
        End With
        Return lDetail
    End Function

End Class
