' Keeps a rich text template's links to prices and to animal species in line with the checked
' state of DevExpress checked list items, and reads those species links back as rows, a sorted
' name array or a comma-delimited string. Both save methods read each item, look up its current
' link, queue inserts, updates or deletes on the shared Context, and call SubmitChanges once after
' the loop. Species names are always read from translations in LookupSystem.LanguageCode. The
' species save then calls SetChildTemplateSpeciesSettingsToParentsSettings, and only after its
' changes are submitted.
Imports System.Data.Linq.SqlClient
Imports System.Transactions
Imports System.Windows.Forms
Imports Torritix.Security.SecurityObjects
Imports Torritix.Security
Imports TorriTix.Common.Bll
Imports TorriTix.Common
Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext
#Region "RichTextTemplatePrices class"
    Partial Public NotInheritable Class RichTextTemplatePrices
        ''' <summary>
        ''' Each item's Value is read as a price id. A checked item links its price to pTemplateId.
        ''' An unchecked item clears the link, but only when the link points to this template.
        ''' </summary>
        Public Sub AddTemplatePricesFromCheckBoxList(ByVal pCheckListItems As DevExpress.XtraEditors.Controls.CheckedListBoxItemCollection, ByVal pTemplateId As Integer)
            Dim lPriceId As Integer, lTemplatePrice As tbl_PriceJournal, lTemplateCaption As String
            For Each lCheckListItem As DevExpress.XtraEditors.Controls.CheckedListBoxItem In pCheckListItems
                lPriceId = lCheckListItem.Value
                lTemplatePrice = GetTemplatePriceByPriceId(lPriceId)
                If lCheckListItem.CheckState = CheckState.Checked Then
                    If lTemplatePrice.col_TriggerTemplateId IsNot Nothing Then
                        ' The price is already linked to this template, so nothing changes.
                        If lTemplatePrice.col_TriggerTemplateId = pTemplateId Then Continue For
                        'check that there are not any cases where current price is defined in any other rich text template.
                        lTemplateCaption = Context.RichText.RichTextTemplateMetaData.GetTemplateById(lTemplatePrice.col_TriggerTemplateId).col_Caption
                        ' A price may belong to only one template. The message names the other
                        ' template's caption, and the throw leaves SubmitChanges unreached.
                        Throw New TorriTixException(String.Format(LanguageLib.GetErrorResText(ErrorsResKeys.PriceDefinedInOtherRts) & ": " & lTemplateCaption))
                    End If
                    lTemplatePrice.col_TriggerTemplateId = pTemplateId
                Else
                    ' When the price has no template, comparing Nothing with pTemplateId is not
                    ' True, so the row is left alone.
                    If lTemplatePrice.col_TriggerTemplateId = pTemplateId Then
                        lTemplatePrice.col_TriggerTemplateId = Nothing
                    End If
                End If
            Next
            ' One submit covers every item in the list.
            Context.SubmitChanges()
        End Sub
    End Class
#End Region
    Partial Public NotInheritable Class RichTextTemplateSpecies
        '                                                                         ***********************************************************
        '                                                                         *                  RichTextTemplateSpecies                *
        '                                                                         *    this is where our database lookup code goes.         *
        '                                                                         *                                                         *
        '                                                                         ***********************************************************
        Sub New(ByVal DbContext As TorriTixDataContext)
            ' Context is the data context used by every query in this class.
            Me.Context = DbContext
        End Sub

        ''' <summary>
        ''' The query is deferred and only reaches the database when the result is enumerated.
        ''' </summary>
        Public Function GetAllSPecies() As IEnumerable(Of tbl_AnimalSpeciesTranslation)
            Dim lStmt As Global.System.Linq.IQueryable(Of tbl_AnimalSpeciesTranslation) = From s In Context.tbl_AnimalSpeciesTranslations
                      Where s.col_LanguageCode = LookupSystem.LanguageCode
                      Order By s.col_Species
            ' Return Result
            Return (From s In lStmt Select s).AsEnumerable
        End Function
        ''' <summary>
        ''' As an iterator, the query runs when enumeration starts and yields one link row at a
        ''' time.
        ''' </summary>
        Public Iterator Function GetTemplateSpecies(ByVal pTemplateId As Integer) _
                                              As IEnumerable(Of tbl_RTFTemplateSpecy)
            Dim lStmt As Global.System.Linq.IQueryable(Of tbl_RTFTemplateSpecy) = From s In Context.tbl_RTFTemplateSpecies
                      Where s.col_TemplateID = pTemplateId
            ' Return Result
            For Each lSpecy As tbl_RTFTemplateSpecy In lStmt
                Yield lSpecy
            Next
        End Function
        ''' <summary>
        ''' Names are joined in the order the link rows arrive, with a separator added only before
        ''' the second and later names. For example, species A and B give "A, B", and a template
        ''' with no species gives an empty string. Each name costs one extra query.
        ''' </summary>
        Public Function GetSpeciesAsCommaDelimitedStringByTemplateId(ByVal pTemplateId As Integer) As String
            Dim lResult As String = String.Empty
            Dim lQuery As IEnumerable(Of tbl_RTFTemplateSpecy) = GetTemplateSpecies(pTemplateId)
            For Each lSpeciy As tbl_RTFTemplateSpecy In lQuery
                If lResult <> String.Empty Then lResult &= ", "
                lResult &= GetAnimalSpeciesNameBySpeciesId(lSpeciy.tbl_AnimalSpecy.col_ID).col_Species
            Next
            Return lResult
        End Function
        ''' <summary>
        ''' The id query is composed into the translation query, so the names come back in a single
        ''' query, sorted alphabetically.
        ''' </summary>
        Public Function GetSpeciesAsArrayByTemplateId(ByVal pTemplateId As Integer) As String()
            Dim lSpeciesIds As Global.System.Linq.IQueryable(Of Integer) = From s In Context.tbl_RTFTemplateSpecies Where s.col_TemplateID = pTemplateId Select s.col_SpeciesID
            Return (From s In Context.tbl_AnimalSpeciesTranslations _
                        Where lSpeciesIds.Contains(s.col_refID) And s.col_LanguageCode = LookupSystem.LanguageCode Order By s.col_Species Select _
                            s.col_Species).ToArray

        End Function
        Private Function GetAnimalSpeciesNameBySpeciesId(ByVal pAnimalSpeciesId As Integer) As tbl_AnimalSpeciesTranslation
            Dim lStmt As Global.System.Linq.IQueryable(Of tbl_AnimalSpeciesTranslation) = _
                From t In Context.tbl_AnimalSpeciesTranslations Where t.col_refID = pAnimalSpeciesId _
                    And t.col_LanguageCode = LookupSystem.LanguageCode
            ' Single throws unless exactly one translation exists for this species and language.
            Return (From t In lStmt Select t).Single
        End Function
        Private Function GetTemplateSpecyBySpecyNameAndTemplateId(ByVal pSpecyName As String, ByVal pTemplateId As Integer) As tbl_RTFTemplateSpecy
            Dim lQuery As Global.System.Collections.Generic.IEnumerable(Of tbl_RTFTemplateSpecy) = (From s In Context.tbl_RTFTemplateSpecies
                                   Where s.col_SpeciesID = GetSpeciesIdBySpeciesName(pSpecyName) And
                                   s.col_TemplateID = pTemplateId Select s)
            ' With no match, or with more than one, the caller gets a new unsaved row. Its
            ' col_SpeciesID is 0, and AddTemplateSpeciesFromCheckBoxList reads 0 as "not linked".
            If lQuery.Count = 1 Then Return lQuery.Single

            Return New tbl_RTFTemplateSpecy
        End Function
        Private Function GetSpeciesIdBySpeciesName(ByVal pSpecyName As String) As Integer
            ' VB Like matches the name as a pattern rather than testing equality.
            Dim lStmt As Global.System.Linq.IQueryable(Of tbl_AnimalSpeciesTranslation) = From t In Context.tbl_AnimalSpeciesTranslations Where t.col_Species Like pSpecyName And t.col_LanguageCode = LookupSystem.LanguageCode
            ' If no translation matches, FirstOrDefault returns Nothing and reading col_refID
            ' throws.
            Return (From t In lStmt Select t).FirstOrDefault.col_refID

        End Function
        ''' <summary>
        ''' Each item's Value is read as a species name. A checked name with no link row gets a new
        ''' row stamped with the current user. An unchecked name that has a row gets that row
        ''' deleted.
        ''' </summary>
        Public Sub AddTemplateSpeciesFromCheckBoxList(ByVal pCheckListItems As DevExpress.XtraEditors.Controls.CheckedListBoxItemCollection, ByVal pTemplateId As Integer)
            Dim lSpeciy As String, lTemplateSpecy As tbl_RTFTemplateSpecy, lSpecyToUpdate As tbl_RTFTemplateSpecy
            For Each lCheckListItem As DevExpress.XtraEditors.Controls.CheckedListBoxItem In pCheckListItems
                lSpeciy = lCheckListItem.Value
                lTemplateSpecy = GetTemplateSpecyBySpecyNameAndTemplateId(lSpeciy, pTemplateId)
                If lCheckListItem.CheckState = CheckState.Checked Then
                    If lTemplateSpecy.col_SpeciesID = 0 Then
                        lSpecyToUpdate = New tbl_RTFTemplateSpecy()
                        With lSpecyToUpdate
                            .col_SpeciesID = GetSpeciesIdBySpeciesName(lSpeciy)
                            .col_TemplateID = pTemplateId
                            .col_UserID = User.UserId
                        End With
                        Context.tbl_RTFTemplateSpecies.InsertOnSubmit(lSpecyToUpdate)
                    End If
                Else
                    If lTemplateSpecy.col_SpeciesID <> 0 Then
                        ' The change log entry is written from the row's id before the row is
                        ' queued for deletion.
                        Context.RichText.ChangeLogHelp.InsertChangeLogHelp(lTemplateSpecy.col_ID, "tbl_RTFTemplateSpecies", User.UserId, Now)
                        Context.tbl_RTFTemplateSpecies.DeleteOnSubmit(lTemplateSpecy)
                    End If
                End If

            Next
            Context.SubmitChanges()
            ' The change log and the inserts and deletes are saved first, and the parent-to-child
            ' settings step runs afterwards.
            SetChildTemplateSpeciesSettingsToParentsSettings(pTemplateId)
        End Sub


    End Class
End Class
