Option Strict Off
Option Explicit On

Partial Public Class TorriTixDataContext
	Inherits System.Data.Linq.DataContext
	
    Partial Public NotInheritable Class m_RichText
        Implements IDisposable
        Public WithEvents RichTextDocumentContent As RichTextDocumentContent
        Public WithEvents RichTextDocumentMetaData As RichTextDocumentMetaData
        Public WithEvents RichTextTemplateSpecies As RichTextTemplateSpecies
        Public WithEvents RichTextTemplatePrices As RichTextTemplatePrices

#If False Then
        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Me.RichTextTemplateDepartment = New RichTextTemplateDepartment(DbContext)
            Me.RichTextTemplateContent = New RichTextTemplateContent(DbContext)
            Me.RichTextTemplateMetaData = New RichTextTemplateMetaData(DbContext)

            Me.RichTextDocumentContent = New RichTextDocumentContent(DbContext)
            Me.RichTextDocumentMetaData = New RichTextDocumentMetaData(DbContext)
            Me.RichTextTemplateSpecies = New RichTextTemplateSpecies(DbContext)
            Me.RichTextTemplatePrices = New RichTextTemplatePrices(DbContext)
        End Sub

        ''' <summary>
        ''' Roll back all records tagged as Inserts
        ''' </summary>
        ''' <param name="data">data context used for the change set</param>
        ''' <remarks>this is only required if called directly in the middle of a try...catch</remarks>
        Public Sub DiscardInsertsAndDeletes(ByVal data As System.Data.Linq.DataContext)

            Dim changes = data.GetChangeSet

            For Each item In changes.Inserts
                data.GetTable(item.GetType).DeleteOnSubmit(item)
            Next
            For Each item In changes.Deletes
                data.GetTable(item.GetType).InsertOnSubmit(item)
            Next
        End Sub

        ''' <summary>
        ''' Reset any tables with updates
        ''' </summary>
        ''' <param name="data">data context used for the change set</param>
        ''' <remarks>this is only required if called directly in the middle of a try...catch</remarks>
        Public Sub DiscardUpdates(ByVal data As System.Data.Linq.DataContext)

            Dim changes = data.GetChangeSet
            Dim datasets As New List(Of System.Data.Linq.ITable)

            For Each item In changes.Updates
                Dim dataset = data.GetTable(item.GetType)
                If datasets.Contains(dataset) Then
                    Continue For
                End If
                'NOTE: if this errors it probably relates to self referencing tables with foreign key constraints
                datasets.Add(dataset)
                data.Refresh(System.Data.Linq.RefreshMode.OverwriteCurrentValues, dataset)
            Next

        End Sub
#End If

#Region "IDisposable Support"
        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
        Protected Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then

                    If Not Me.RichTextTemplateDepartment Is Nothing Then
                        Me.RichTextTemplateDepartment.Dispose()
                    End If
                    If Not Me.RichTextTemplateContent Is Nothing Then
                        Me.RichTextTemplateContent.Dispose()
                    End If
                    If Not Me.RichTextTemplateMetaData Is Nothing Then
                        Me.RichTextTemplateMetaData.Dispose()
                    End If

                    If Not Me.RichTextDocumentContent Is Nothing Then
                        Me.RichTextDocumentContent.Dispose()
                    End If
                    If Not Me.RichTextDocumentMetaData Is Nothing Then
                        Me.RichTextDocumentMetaData.Dispose()
                    End If
                    If Not Me.RichTextTemplateSpecies Is Nothing Then
                        Me.RichTextTemplateSpecies.Dispose()
                    End If
                    If Not Me.RichTextTemplatePrices Is Nothing Then
                        Me.RichTextTemplatePrices.Dispose()
                    End If

                End If

            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
        End Sub

#End Region

    End Class

    Partial Public NotInheritable Class Animal

        Private ReadOnly m_DbContext As TorriTixDataContext

        Sub New(pDbContext As TorriTixDataContext)
            m_DbContext = pDbContext
        End Sub


        Public Function GetAnimalById(pAnimalId As Integer) As tbl_Animal
            Return m_DbContext.tbl_Animals.FirstOrDefault(Function(a) a.col_ID = pAnimalId)
        End Function

        Public Function GetAnimalByCustomerId(pCustomerId As Integer) As IEnumerable(Of tbl_Animal)
            Return m_DbContext.tbl_Animals.Where(Function(a) a.col_CustomerID = pCustomerId).AsEnumerable
        End Function


        ''' <summary>
        ''' Returns a complete list of animals with friendly names
        ''' </summary>
        ''' <returns></returns>
        Public Function GetAnimalsLookupList() As List(Of ShortAnimal)
            Dim myAnimals As IQueryable(Of ShortAnimal)

            myAnimals = Nothing


            Select Case AppConfig.Settings.Enterprise.CountryCode
                Case "se"
                    ' Query for regular animals
                    Dim animals = From p In m_DbContext.tbl_Animals
                    Select New ShortAnimal() With
                    {
                       .col_ID = p.col_ID,
                       .col_AnimalBreedID = p.col_AnimalBreedID,
                       .Breed = Translations.Instance.Breeds.GetValue(p.col_AnimalBreedID),
                       .col_Name = p.col_Name,
                       .col_CustomerID = p.col_CustomerID,
                       .col_CustomerName = p.tbl_Customer.col_Customer,
                       .col_SpeciesID = p.col_AnimalSpeciesID,
                       .col_Copy = True,
                       .Species = Translations.Instance.Species.GetValue(p.col_AnimalSpeciesID)
                    }


                    ' Query for les necessary animals (whom has already an identical animal)
                    Dim customerAnimals = From p In m_DbContext.tbl_Animals
                    Select New ShortAnimal() With
                    {
                        .col_ID = p.col_ID,
                        .col_AnimalBreedID = p.col_AnimalBreedID,
                        .Breed = Translations.Instance.Breeds.GetValue(p.col_AnimalBreedID),
                        .col_Name = p.col_RYear & "/" & p.col_RYearId & " - " & p.col_Name,
                        .col_CustomerID = p.col_CustomerID,
                        .col_CustomerName = p.tbl_Customer.col_Customer,
                        .col_SpeciesID = p.col_AnimalSpeciesID,
                        .col_Copy = False,
                        .Species = Translations.Instance.Species.GetValue(p.col_AnimalSpeciesID)
                    }


                    myAnimals = animals.AsEnumerable().Union(customerAnimals.AsEnumerable()).AsQueryable()
                Case Else
                    myAnimals = From p In m_DbContext.tbl_Animals
                        Select New ShortAnimal() With
                        {
                           .col_ID = p.col_ID,
                           .col_AnimalBreedID = p.col_AnimalBreedID,
                           .Breed = Translations.Instance.Breeds.GetValue(p.col_AnimalBreedID),
                           .col_Name = p.col_Name,
                           .col_CustomerID = p.col_CustomerID,
                           .col_CustomerName = p.tbl_Customer.col_Customer,
                           .col_SpeciesID = p.col_AnimalSpeciesID,
                           .col_Copy = False,
                           .Species = Translations.Instance.Species.GetValue(p.col_AnimalSpeciesID)
                        }
            End Select


            Return myAnimals.OrderBy(Function(a) a.col_Name).ToList
        End Function

        ''' <summary>
        ''' Returns a complete list of animals with friendly names
        ''' </summary>
        ''' <returns></returns>
        Public Function GetAnimalsLookupList(ByVal pCustomerID As Integer) As List(Of ShortAnimal)
            Dim myAnimals As IQueryable(Of ShortAnimal)

            myAnimals = Nothing

            Select Case AppConfig.Settings.Enterprise.CountryCode
                Case "se"
                    ' Query for regular animals
                    Dim animals = From p In m_DbContext.tbl_Animals.Where(Function(rm) rm.col_CustomerID = pCustomerID)
                            Select New ShortAnimal() With
                            {
                               .col_ID = p.col_ID,
                               .col_AnimalBreedID = p.col_AnimalBreedID,
                               .Breed = Translations.Instance.Breeds.GetValue(p.col_AnimalBreedID),
                               .col_Name = p.col_Name,
                               .col_CustomerID = p.col_CustomerID,
                               .col_CustomerName = p.tbl_Customer.col_Customer,
                               .col_SpeciesID = p.col_AnimalSpeciesID,
                               .col_Copy = False,
                               .Species = Translations.Instance.Species.GetValue(p.col_AnimalSpeciesID)
                            }


                    ' Query for les necessary animals (whom has already an identical animal)
                    Dim customerAnimals = From p In m_DbContext.tbl_Animals
                            Select New ShortAnimal() With
                            {
                               .col_ID = p.col_ID,
                               .col_AnimalBreedID = p.col_AnimalBreedID,
                               .Breed = Translations.Instance.Breeds.GetValue(p.col_AnimalBreedID),
                                .col_Name = p.col_RYear & "/" & p.col_RYearId & " - " & p.col_Name,
                               .col_CustomerID = p.col_CustomerID,
                               .col_CustomerName = p.tbl_Customer.col_Customer,
                               .col_SpeciesID = p.col_AnimalSpeciesID,
                               .col_Copy = True,
                               .Species = Translations.Instance.Species.GetValue(p.col_AnimalSpeciesID)
                            }


                    myAnimals = animals.Union(customerAnimals)
                Case Else
                    myAnimals = From p In m_DbContext.tbl_Animals.Where(Function(rm) rm.col_CustomerID = pCustomerID)
                        Select New ShortAnimal() With
                           {
                               .col_ID = p.col_ID,
                               .col_AnimalBreedID = p.col_AnimalBreedID,
                               .Breed = Translations.Instance.Breeds.GetValue(p.col_AnimalBreedID),
                               .col_Name = p.col_Name,
                               .col_CustomerID = p.col_CustomerID,
                               .col_CustomerName = p.tbl_Customer.col_Customer,
                               .col_SpeciesID = p.col_AnimalSpeciesID,
                               .col_Copy = False,
                               .Species = Translations.Instance.Species.GetValue(p.col_AnimalSpeciesID)
                            }
            End Select


            Return myAnimals.OrderBy(Function(a) a.col_Name).ToList
        End Function

    End Class

End Class
