' Groups helper classes nested in the LINQ to SQL data context. The template-species helper copies
' species rows from one rich-text template to another and pushes a parent's settings down through
' all descendant folders, submitting after each delete and each copy. The roster helper walks an
' animal's appointment visits and sets each appointment's VisitEnded flag from the statuses of its
' animals, then sends one inter-module notification if any flag was written. The transfer helper
' looks up a transfer row by key.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors
Imports System.Xml
Imports TorriTix.Common.Bll
Imports Torritix.Security
''' <summary>
'''The DB context.
''' </summary>
''' <remarks></remarks>
Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

#Region "Events"

    Public Delegate Sub SubmitChangesLeaveEventHandler()
    Public Delegate Sub SubmitRollbackEventHandler()

    Public Delegate Sub ContextSubmittedEventHandler()

#End Region

#Region "RichText"

    ''' <summary>
    ''' Handles the template species.
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public NotInheritable Class RichTextTemplateSpecies

        ''' <summary>
        ''' Queues one new row per species row of the source template, carrying over only the
        ''' species ID; the target's existing rows are not removed here. Always returns True.
        ''' </summary>
        Public Function AddTemplateSpeciesSettingsFromOtherTemplate(ByVal pCopyToTemplateId As Integer, ByVal pCopyFromTemplateId As Integer) As Boolean
            Dim ListOfRTFTemplateOptions = GetTemplateSpecies(pCopyFromTemplateId)
            For i As Integer = 0 To ListOfRTFTemplateOptions.Count - 1
                Dim TemplateSpecy As New TorriTix.Data.tbl_RTFTemplateSpecy

                With TemplateSpecy
                    .col_SpeciesID = ListOfRTFTemplateOptions(i).col_SpeciesID
                    .col_TemplateID = pCopyToTemplateId
                End With

                Context.tbl_RTFTemplateSpecies.InsertOnSubmit(TemplateSpecy)
            Next
            ' One SubmitChanges runs after all inserts are queued; like any DataContext submit, it
            ' also sends any other pending changes on the context.
            Context.SubmitChanges()
            Return True
        End Function

        Public Function SetChildTemplateSpeciesSettingsToParentsSettings(ByVal pTemplateParentId As Integer) As Boolean

            Dim ChildTemplateFolders = Context.RichText.RichTextTemplateMetaData.GetAllTemplateFolderChildren(pTemplateParentId)
            For i As Integer = 0 To ChildTemplateFolders.Count - 1
                ' Deleting before copying gives each child exactly the parent's species set rather
                ' than a union of both sets.
                DeleteTemplateSpecyById(ChildTemplateFolders(i).col_ID)
                AddTemplateSpeciesSettingsFromOtherTemplate(ChildTemplateFolders(i).col_ID, pTemplateParentId)

                ' Recursing with the child as the new parent carries the settings down every
                ' level; for example, parent A with child B and grandchild C copies A to B, then
                ' B, now equal to A, to C.
                SetChildTemplateSpeciesSettingsToParentsSettings(ChildTemplateFolders(i).col_ID)
            Next

            Return True

        End Function

        Public Function DeleteTemplateSpecyById(ByVal pTemplateId As Integer) As Boolean
            Dim ListOfRTFTemplateSpecies = GetTemplateSpecies(pTemplateId)
            ' The change-log entry, with the current user and time, is written before the species
            ' rows are deleted.
            Context.RichText.ChangeLogHelp.InsertChangeLogHelp(pTemplateId, "tbl_RTFTemplateSpecies", Torritix.Security.User.UserId, Now)

            ' Deletes every species row found for the template in a single submit, which also
            ' sends any other pending changes on the context.
            Context.tbl_RTFTemplateSpecies.DeleteAllOnSubmit(ListOfRTFTemplateSpecies)
            Context.SubmitChanges()
            Return True
        End Function


    End Class

#End Region

#Region "RosterAppointment"

    ''' <summary>
    ''' Class used to handle Roster Appointments.
    ''' </summary>
    ''' <remarks></remarks>
    Public NotInheritable Class RosterAppointment

        Private ReadOnly m_DbContext As TorriTixDataContext

        Sub New(ByVal pDbContext As TorriTixDataContext)
            Me.m_DbContext = pDbContext
        End Sub

        ''' <summary>
        ''' For each visit of the animal, decides whether all animals on that visit's appointment
        ''' have ended and writes the result to the appointment's VisitEnded flag under the
        ''' condition below.
        ''' </summary>
        Public Sub UpdateAppointmentStatusBasedOnAnimalStatus(pAnimalID As Int32)

            Dim xAnimalList As New XmlDocument
            Dim xNodeList As XmlNodeList = Nothing
            Dim AllAnimalsEnded As Boolean = False 'True : all animals are dead / parted
            Dim CallChangesBroadcast As Boolean = False

            ' Each visit row of the animal leads to its own appointment, so an animal on several
            ' appointments updates each one.
            For Each AppVisit In (From a In m_DbContext.tbl_AppointmentVisits Where a.col_AnimalID = pAnimalID)

                Dim col_AppVisitID As Int32 = AppVisit.col_AppointmentID
                Dim col_AnimalID As Int32 = AppVisit.col_AnimalID

                ' The appointment's col_AnimalID holds XML whose Animal elements are counted; the
                ' same document object is reloaded for every visit.
                xAnimalList.LoadXml(AppVisit.tbl_RosterAppointment.col_AnimalID)
                xNodeList = xAnimalList.GetElementsByTagName("Animal")
                ' Reset for each visit so that one appointment's result does not carry over to the
                ' next.
                AllAnimalsEnded = False

                ' Runs only when the appointment's XML lists no more animals than it has visit
                ' rows. Otherwise AllAnimalsEnded stays False.
                If xNodeList.Count <= (From v In m_DbContext.tbl_AppointmentVisits Where v.col_AppointmentID = col_AppVisitID).Count Then
                    ' The animal being changed must itself be Parted, ToBeParted or ToBeDead
                    ' before the others are checked; for example, with two visit rows, this animal
                    ' Parted and the other ToBeDead gives True, but any other status on the other
                    ' animal gives False and stops the loop.
                    Select Case CInt(AppVisit.tbl_Animal.tbl_AnimalStatus.col_StatusTypeEnumID)
                        Case TorriTix.Common.eStatusType.Parted, TorriTix.Common.eStatusType.ToBeParted, TorriTix.Common.eStatusType.ToBeDead
                            AllAnimalsEnded = True
                            For Each Vis In (From w In m_DbContext.tbl_AppointmentVisits Where w.col_AppointmentID = col_AppVisitID AndAlso w.col_AnimalID <> col_AnimalID)

                                Select Case CInt(Vis.tbl_Animal.tbl_AnimalStatus.col_StatusTypeEnumID)
                                    Case TorriTix.Common.eStatusType.Parted, TorriTix.Common.eStatusType.ToBeParted, TorriTix.Common.eStatusType.ToBeDead
                                        AllAnimalsEnded = True
                                    Case Else
                                        AllAnimalsEnded = False
                                        Exit For
                                End Select
                            Next
                        Case Else
                            AllAnimalsEnded = False
                    End Select
                End If

                ' The flag is only rewritten while the appointment is not yet marked ended, or
                ' when it starts today and its journal was sent or did not send; in those cases it
                ' can also be set back to False.
                If Not AppVisit.tbl_RosterAppointment.col_VisitEnded.HasValue OrElse AppVisit.tbl_RosterAppointment.col_VisitEnded = False OrElse (AppVisit.tbl_RosterAppointment.col_StartDate.Date = Now.Date AndAlso (AppVisit.tbl_Journal.tbl_JournalStatus.col_StatusTypeEnumID = TorriTix.Common.eJournalStatus.JournalSent OrElse AppVisit.tbl_Journal.tbl_JournalStatus.col_StatusTypeEnumID = TorriTix.Common.eJournalStatus.JournalDidNotSend)) Then
                    AppVisit.tbl_RosterAppointment.col_VisitEnded = AllAnimalsEnded
                    CallChangesBroadcast = True
                End If

            Next

            If CallChangesBroadcast Then
                ' Sent once after the loop, however many appointments changed; the new flags are
                ' only set on entities tracked by m_DbContext and are not submitted in this
                ' method.
                InterModuleMessaging.AppointmentStatusHasBeenUpdated()
            End If
        End Sub

    End Class

#End Region

#Region "WsTransfer"


    Public NotInheritable Class WsTransfer

        Dim m_DbContext As TorriTixDataContext

        Sub New(ByVal pDbContext As TorriTixDataContext)
            m_DbContext = pDbContext
        End Sub

        ''' <summary>
        ''' Returns the WsTransfer.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetWsTransferById(pId As Integer) As tbl_WsTransfer
            ' Returns Nothing when no row has that key.
            Return (From w In m_DbContext.tbl_WsTransfers Where w.col_ID = pId).FirstOrDefault
        End Function

    End Class

#End Region

End Class
