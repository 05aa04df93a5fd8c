' Builds an unexecuted LINQ to SQL query over collection journal rows of one collection type,
' optionally narrowed by animal species and by department; rows whose species or department is
' null pass either filter as shared entries.
Imports System.Linq
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

Imports TorriTix.Common.Errors
Imports TorriTix.Common.MsObjects
Imports TorriTix.Common.DevTypes
Imports pvMsObjects = TorriTix.Common.pvMsObjects
Imports TorriTix.Common
Imports TorriTix.Common.pvCore
Imports System.ComponentModel

Partial Public Class TorriTixDataContext
    Inherits DataContext

    Partial Public NotInheritable Class MedicalRecord



#Region " Журнал функции обслуживания формы истории болезни "

        ''' <summary>
        ''' A missing pSpeciesId or an Integer.MinValue pDepartmentId means that filter is skipped,
        ''' so a department with ID Integer.MinValue cannot be asked for.
        ''' </summary>
        Public Function GetCollectionTypes(pCollectionType As CollectionType, pSpeciesId As Integer?, Optional pDepartmentId As Integer = Integer.MinValue) As IQueryable(Of tbl_CollectionJournal)

            ' With neither filter given, only the collection type restricts rows.
            If (Not pSpeciesId.HasValue AndAlso pDepartmentId = Integer.MinValue) Then
                Return From c In Context.tbl_CollectionJournals Where c.col_CollectionTypeEnumID = pCollectionType Select c
            ElseIf (Not pSpeciesId.HasValue) Then
                ' For department 5, rows with department 5 or no department match.
                Return From c In Context.tbl_CollectionJournals Where c.col_CollectionTypeEnumID = pCollectionType AndAlso (c.col_DepartmentID = pDepartmentId Or c.col_DepartmentID Is Nothing) Select c
            Else
                If (pDepartmentId = Integer.MinValue) Then
                    Return From c In Context.tbl_CollectionJournals Where c.col_CollectionTypeEnumID = pCollectionType AndAlso (c.col_AnimalSpeciesID = pSpeciesId Or c.col_AnimalSpeciesID Is Nothing) Select c
                Else
                    ' Both filters apply together, so a row must fit each one.
                    Return From c In Context.tbl_CollectionJournals Where c.col_CollectionTypeEnumID = pCollectionType AndAlso (c.col_AnimalSpeciesID = pSpeciesId Or c.col_AnimalSpeciesID Is Nothing) AndAlso (c.col_DepartmentID = pDepartmentId Or c.col_DepartmentID Is Nothing) Select c
                End If
            End If

        End Function



#End Region


    End Class

End Class
