Option Explicit On
Option Infer On
Option Strict On

Imports TorriTix.Common.DataContainers
Imports TorriTix.Common.DevTypes
Imports System.Data.Linq
Imports System.Transactions
Imports TorriTix.AppConfig
Imports TorriTix.Common.VisualControls
Imports Torritix.Security
Imports TorriTix.Common
Imports TorriTix.Common.StandardFrameworkInfoContainers



Partial Public Class TorriTixDataContext
    Inherits DataContext


#Region "RichTextTemplates"

    ''' <summary>
    ''' Контейнер расширенного функционала таблицы шаблонов открепленного текста RTF.
    ''' </summary>
    Partial Public NotInheritable Class RichTextTemplateMetaData

        ''' <summary>
        ''' Возвращает набор записей шаблонов в открепленном тексте RTF.
        ''' </summary>
        ''' <param name="pFilterDepartments">Фильтровать по допустимым отделениям авторизованного пользователя.</param>
        ''' <param name="pStandardTextEnumID">Если игнорируется, то выборка проводится по текстам всех видов, иначе по перечисленным видам типовых текстов.</param>
        ''' <param name="pAnimalId">Если игнорируется, то выборка проводится независимо от вида животного, релевантного ID.</param>
        ''' <param name="pIgnoreFolders">Исключать папки из выборки.</param>
        ''' <param name="pFolderList">Список ID родительских папок, если задан, то выборка проводится к указанным папкам.</param>
        ''' <returns>Набор записей для таблицы tbl_RTFTemplateMetaData.</returns>
        ''' <remarks>При фильтрации допустимых отделений используется проверка по двум таблицам:
        ''' tbl_UserAccountClient и tbl_RTFTemplateDepartment. Если для шаблона не определен ни
        ''' один отдел, то он справедливо всем.</remarks>
        Public Function GetTemplates(Optional ByVal pFilterDepartments As Boolean = False, _
                                     Optional ByVal pStandardTextEnumID() As RichTextTemplate = Nothing, _
                                     Optional ByVal pAnimalId As Integer = Integer.MinValue, _
                                     Optional ByVal pIgnoreFolders As Boolean = False, _
                                     Optional ByVal pFolderList As List(Of Integer) = Nothing) As IQueryable(Of tbl_RTFTemplateMetaData)

            Dim _q As IQueryable(Of tbl_RTFTemplateMetaData)

            If pFilterDepartments Then
                With Context

                    Dim _userDepartments = From d In .tbl_UserAccountClients _
                                           Where _
                                               d.col_RefUserID = Torritix.Security.User.UserId _
                                           Select _
                                               d.col_DepartmentID
                    ' A template linked to several of the user's departments comes out of the join
                    ' once per department; Union removes those duplicates and adds the templates
                    ' that have no department at all.
                    _q = (From c In .tbl_RTFTemplateMetaDatas _
                          Join g In .tbl_RTFTemplateDepartments On c.col_ID Equals g.col_TemplateID _
                          Where _
                              _userDepartments.Contains(g.col_DepartmentID)).Select(Function(F) F.c) _
                               .Union(From c In .tbl_RTFTemplateMetaDatas Where c.tbl_RTFTemplateDepartments.Count = 0)

                End With

            Else
                _q = Context.tbl_RTFTemplateMetaDatas
            End If

            ' Integer.MinValue means no animal was given.
            If pAnimalId <> Integer.MinValue Then
                ' FirstOrDefault runs at once; if the animal id is not found or the animal has no
                ' species, no species filter is applied and every template stays.
                Dim animal As tbl_AnimalSpecy = (From a In Context.tbl_Animals _
                                                      Where a.col_ID = pAnimalId _
                                                      Select a.tbl_AnimalSpecy).FirstOrDefault()

                Dim filterSpecyID? As Integer

                If Not animal Is Nothing Then
                    filterSpecyID = animal.col_ID
                End If

                ' Keeps templates linked to this species plus templates linked to no species.
                If filterSpecyID.HasValue Then
                    ' Конструируем временный массив OR фильтрации шаблонов по виду животного
                    Dim _speciesFilterTemplates = (From s In Context.tbl_RTFTemplateSpecies _
                                                       Where CType(s.col_SpeciesID, Integer?) = filterSpecyID Or False Select s.col_TemplateID) _
                            .Union((From t In Context.tbl_RTFTemplateMetaDatas Where t.tbl_RTFTemplateSpecies.Count = 0 Select t.col_ID))

                    ' Алгоритм фильтрации видов животных для шаблонов следующий:
                    ' 1. Сам шаблон должен содержать, по крайней мере, один вид животного
                    ' 2. Набор id шаблонов (OR) с фильтром по данному виду выборки data-первых
                    ' 3. UNION между id шаблонами с фильтром по видам и без вообще!
                    ' 4. Ну и фильтрация плюсом к последнему шагу по id шаблонам!
                    _q = _q.Where(Function(w) _speciesFilterTemplates.Contains(w.col_ID))

                End If
            End If

            If Not pStandardTextEnumID Is Nothing Then
                ' An empty array matches no rows, while Nothing keeps all kinds; rows with no kind
                ' set do not match any listed kind.
                _q = From w In _q Where pStandardTextEnumID.Contains(CType(w.col_StandardLetterTypeEnumID.Value, RichTextTemplate))
            End If

            If Not pFolderList Is Nothing Then
                ' Keeps the listed folders themselves and their direct children only, not deeper
                ' levels; an empty list returns no rows.
                _q = From w In _q Where (pFolderList.Contains(w.col_ID) Or pFolderList.Contains(w.col_ParentRowID))
            End If

            If pIgnoreFolders Then
                ' Applied after the folder filter, so together they keep only the non-folder
                ' children of the listed folders.
                _q = From w In _q Where w.col_IsFolder = False
            End If

            ' The query is deferred and runs against this Context only when enumerated.
            Return From w In _q Order By w.col_SortIndex
        End Function

    End Class

#End Region


End Class
