' Extends the partial TorriTixDataContext with roster appointment logic that decides, from the
' statuses of the animals on an appointment, whether the appointment counts as ended.
' UpdateAppointmentStatusBasedOnAnimalStatus walks every visit row of one animal. For each visit
' it reads the appointment's XML list of assigned animals, compares it with the visit rows and
' animal statuses, writes VisitEnded, and may mark the appointment Finished. After the loop it
' sends at most one inter-module notification. The edits stay pending on the tracked entities
' because the method never calls SubmitChanges. The blocks under #If False are not compiled.
Option Strict Off
Option Explicit On

Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Common
Imports pvStdLib
Imports Torritix.Common.DevTypes
Imports Torritix.Common.DevTypes.DepartmentID
Imports Torritix.AppConfig
Imports Torritix.Common.Bll

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class RosterAppointment

        ''' <summary>
        ''' Update appointment status dependent on animal status.
        ''' </summary>
        Public Sub UpdateAppointmentStatusBasedOnAnimalStatus(pAnimalID As Integer)
            ' One XmlDocument serves every iteration, and each LoadXml call replaces the content
            ' loaded for the previous visit.
            Dim xmlDoc As New Xml.XmlDocument()
            Dim xmlNodeList As Xml.XmlNodeList = Nothing
            Dim statusOK As Boolean = False
            ' Never reset inside the loop, so a single VisitEnded write on any visit is enough to
            ' trigger the notification after the loop.
            Dim appointmentChangeSaved As Boolean = False
            ' appointmentID and animalId are captured by the Count and Where lambdas below, so
            ' those queries use the values from the current iteration.
            Dim appointmentID As Integer = 0
            Dim animalId As Integer = 0


            For Each ap As tbl_AppointmentVisit In m_DbContext.tbl_AppointmentVisits.Where(Function(a) a.col_AnimalID = pAnimalID)
                appointmentID = ap.col_AppointmentID
                animalId = ap.col_AnimalID
                ' Reset for each visit, so an empty or missing XML list leaves statusOK False and
                ' the appointment is not finished.
                statusOK = False

                'Updates the status of the roster appointment
                'dependent on the animal status
                If Not String.IsNullOrEmpty(ap.tbl_RosterAppointment.col_AnimalID) Then
                    ' The roster appointment's col_AnimalID holds XML rather than a number.
                    ' Malformed text makes LoadXml throw, which ends the whole update.
                    xmlDoc.LoadXml(ap.tbl_RosterAppointment.col_AnimalID)
                    ' GetElementsByTagName matches Animal elements at any depth, and that count is
                    ' taken as the number of animals assigned to the appointment.
                    xmlNodeList = xmlDoc.GetElementsByTagName("Animal")

                    Dim numOfAssignedAnimals As Integer = xmlNodeList.Count

                    ' For example, if the XML lists 3 animals but only 2 visit rows exist for the
                    ' appointment, some animals are not registered as patients, so only the
                    ' current animal's status decides the result. Equal or fewer listed animals
                    ' take the Else branch.
                    If (numOfAssignedAnimals > m_DbContext.tbl_AppointmentVisits.Count(Function(v) v.col_AppointmentID = appointmentID)) Then
                        ' Not all animals are registered as patients, set to dismissed
                        Select Case CType(ap.tbl_Animal.tbl_AnimalStatus.col_StatusTypeEnumID.Value, AnimalStatusID)
                            ' Dead and Disappeared are the only statuses that count as done. If
                            ' col_StatusTypeEnumID is null, .Value throws.
                            Case AnimalStatusID.Dead, AnimalStatusID.Disappeared
                                statusOK = True
                            Case Else
                                statusOK = False
                        End Select
                    Else
                        ' The other animals on the same appointment are checked here, then the
                        ' current visit's animal. If it has no other visits, the loop does not run
                        ' and only the current animal decides.
                        statusOK = True
                        ' Exit For stops at the first animal that is not Dead or Disappeared. For
                        ' example, with other animals 2 (Dead) and 3 (alive), animal 2 sets True
                        ' and animal 3 sets False and leaves the loop.
                        For Each a As tbl_AppointmentVisit In m_DbContext.tbl_AppointmentVisits.Where(Function(w) w.col_AppointmentID = appointmentID AndAlso w.col_AnimalID <> animalId)
                            'For each appointmentvisit -> if an animal status differs -> statusOK = false
                            Select Case CType(a.tbl_Animal.tbl_AnimalStatus.col_StatusTypeEnumID.Value, AnimalStatusID)
                                Case AnimalStatusID.Dead, AnimalStatusID.Disappeared
                                    statusOK = True
                                Case Else
                                    statusOK = False
                                    Exit For
                            End Select
                        Next
                        ' Even when every other animal is done, a living current animal forces
                        ' False.
                        Dim ownStatus As AnimalStatusID = CType(ap.tbl_Animal.tbl_AnimalStatus.col_StatusTypeEnumID.Value, AnimalStatusID)
                        If ownStatus <> AnimalStatusID.Dead AndAlso ownStatus <> AnimalStatusID.Disappeared Then statusOK = False
                    End If
                End If

                'Update appointment status ok/not ok dependent on animal
                'or psc-user
                If (ap.tbl_RosterAppointment.col_VisitEnded.HasValue AndAlso Not ap.tbl_RosterAppointment.col_VisitEnded.GetValueOrDefault()) OrElse
                    (ap.tbl_RosterAppointment.col_StartDate.Date = Now.Date AndAlso (ap.tbl_Journal.tbl_JournalStatus.col_StatusTypeEnumID = 3 OrElse ap.tbl_Journal.tbl_JournalStatus.col_StatusTypeEnumID = 4)) Then
                    ' This write happens only when the visit is explicitly not yet ended, or when
                    ' the appointment starts today and the journal status enum is 3 or 4. In the
                    ' second case a False result can also overwrite an existing True.
                    ap.tbl_RosterAppointment.col_VisitEnded = statusOK
                    appointmentChangeSaved = True
                End If

                'If statusOK then set appointment status to finished,
                If statusOK Then
                    ' Finishing does not depend on the VisitEnded condition above. It clears
                    ' reminders and stamps the current user and time on the appointment.
                    ap.tbl_RosterAppointment.col_ReminderInfo = Nothing
                    ap.tbl_RosterAppointment.col_Status = Common.DevTypes.AppointmentStatus.Finished
                    ap.tbl_RosterAppointment.col_UserID = Torritix.Security.User.UserId()
                    ap.tbl_RosterAppointment.col_LastUpdateDate = DateTime.Now()
                End If
            Next

            ' Status changes made only through the Finished branch do not raise this notification.
            If appointmentChangeSaved Then
                InterModuleMessaging.AppointmentStatusHasBeenUpdated()
            End If
        End Sub

    End Class


#If False Then
    ''' <summary>
    ''' LayoutSchema reads navigation schemas and freetext types through the context passed to its
    ''' constructor.
    ''' </summary>
    Public NotInheritable Class LayoutSchema

        Private ReadOnly Context As TorriTixDataContext

        Public Sub New(DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub

        Public Function GetAllNavigationSchemas() As IEnumerable(Of tbl_JournalStructureSchema)
            Dim result = From s In Context.tbl_JournalStructureSchemas Select s
            Return result.AsEnumerable()
        End Function

        Public Function GetNavigationSchemaByDepartmentId(pDepartmentId As Integer) As tbl_JournalStructureSchema

            ' Returns the first schema held in DataCache, or Nothing when the cache has no
            ' schemas.
            Return DataCache.GetStructureSchema().FirstOrDefault()
        End Function

        ''' <summary>
        ''' Nodes are ordered by parent id and then by sort index. Nothing, rather than an empty
        ''' list, signals that no schema was found.
        ''' </summary>
        Public Function GetNavigationSchemaNodesByDepartmentId(pDepartmentId As Integer) As List(Of tbl_JournalStructureNode)
            Dim schema = GetNavigationSchemaByDepartmentId(pDepartmentId)

            If schema IsNot Nothing Then
                Return (From n In DataCache.GetStructureNodes()
                        Order By n.col_ParentId, n.col_SortIndex
                        Where n.col_SchemaId = schema.col_Id
                        Select n).ToList()
            Else
                Return Nothing
            End If
        End Function

        Public Function GetFreetextTypes() As IEnumerable(Of tbl_JournalFreetextType)
            Dim result = From f In Context.tbl_JournalFreetextTypes Order By f.col_FreetextType Select f
            Return result.AsEnumerable()
        End Function

    End Class


    Public NotInheritable Class AnimalStatus

        Private ReadOnly m_DbContext As TorriTixDataContext

        Public Sub New(pDbContext As TorriTixDataContext)
            m_DbContext = pDbContext
        End Sub

        ''' <summary>
        ''' Gets valid animal status in application language
        ''' </summary>
        Public Function GetStatusOptions() As List(Of AnimalStatusItem)
            ' Uses a separate read-only context with tracking off. ToList materialises the rows
            ' before Using disposes the context.
            Using db As New TorriTixDataContext()
                db.ObjectTrackingEnabled = False
                ' Only statuses flagged col_SetManually are offered, localised to the enterprise
                ' language code.
                Return (From s In db.tbl_AnimalStatusTranslations
                        Where s.col_LanguageCode = Settings.Enterprise.LanguageCode AndAlso s.tbl_AnimalStatus.col_SetManually = True
                        Order By s.col_Status
                        Select New AnimalStatusItem() With {
                            .ID = s.tbl_AnimalStatus.col_ID,
                            .LocalizedStatus = s.col_Status,
                            .EnumID = s.tbl_AnimalStatus.col_StatusTypeEnumID
                        }).ToList
            End Using
        End Function

    End Class
#End If

    Partial Public NotInheritable Class SchemaNode

        Private Context As TorriTixDataContext

#If False Then
        Public Sub New(DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub


        Public Function GetFirstSchemaNodeBySectionType(pSectionType As DevTypes.JournalSectionTypes, Optional pDepartmentId As Integer = Integer.MinValue) As tbl_JournalStructureNode
            ' Passing Integer.MinValue stands for no department. A Nothing schema would throw on
            ' the next line.
            Dim schema As tbl_JournalStructureSchema = Context.MedicalRecords.NavigationSchemas.Schemas.GetNavigationSchemaByDepartmentId(pDepartmentId)

            Return (From n In schema.tbl_JournalStructureNodes Where n.col_JournalSectionTypeId = pSectionType Select n).FirstOrDefault()
        End Function

        Public Function GetNavigationNodeById(pNodeId As Integer) As tbl_JournalStructureNode
            Return (From n In DataCache.GetStructureNodes Where n.col_Id = pNodeId Select n).SingleOrDefault()
        End Function


        Public Function GetDisplayTypesForSubNodes() As System.Linq.IQueryable(Of tbl_EnumValueTranslation)
            Dim types = (From s In DataCache.GetEnumTranslations() Where s.tbl_EnumValue.col_EnumType = "ObjectState" AndAlso s.col_Languagecode = Settings.Enterprise.LanguageCode Select s)
            ' When the configured language has no ObjectState translations, the query falls back
            ' to the "no" language code.
            If types.Count = 0 Then
                types = (From s In DataCache.GetEnumTranslations() Where s.tbl_EnumValue.col_EnumType = "ObjectState" AndAlso s.col_Languagecode = "no" Select s)
            End If
            Return types.AsQueryable()
        End Function


        Public Function GetFreeTextTypesForNodes() As System.Linq.IQueryable(Of tbl_JournalFreetextType)
            Return (From t In Context.tbl_JournalFreetextTypes Select t).AsQueryable()
        End Function

        ''' <summary>
        ''' pParentNode must already have a schema, because the new node takes the parent's schema
        ''' and also gets a temporary negative id. The insert only becomes permanent on the next
        ''' SubmitChanges.
        ''' </summary>
        Public Sub AddNode(pNode As tbl_JournalStructureNode, pParentNode As tbl_JournalStructureNode)
            With pNode
                .col_Id = GetTemporaryUniqueKey(pParentNode)
                .col_Caption = "New Node"
                .col_HasReportHeader = False
                .tbl_User = Context.tbl_Users.Single(Function(w) w.col_ID = Torritix.Security.User.UserId)
                .tbl_JournalStructureSchema = pParentNode.tbl_JournalStructureSchema
                .tbl_EnumValue1 = Context.tbl_EnumValues.Single(Function(W) W.col_ID = DevTypes.StructureNodeType.Journal)
                .tbl_JournalStructureNode1 = pParentNode
            End With
            Context.tbl_JournalStructureNodes.InsertOnSubmit(pNode)
        End Sub

        ''' <summary>
        ''' For example, if the schema's node ids are 5 to 12, the minimum is positive and the
        ''' result is -(12+1) = -13. If the minimum is already -3, the result is -4. Repeated calls
        ''' therefore keep producing new, distinct negative ids.
        ''' </summary>
        Private Function GetTemporaryUniqueKey(pNode As tbl_JournalStructureNode) As Integer
            'Finds  the smallest node id negative value above current min value
            'so that we are sure that we will not get the same value repeated
            Dim minValue As Integer = pNode.tbl_JournalStructureSchema.tbl_JournalStructureNodes.Min(Function(p) p.col_Id)
            If (minValue > 0) Then
                minValue = 0 - (pNode.tbl_JournalStructureSchema.tbl_JournalStructureNodes.Max(Function(p) p.col_Id) + 1)
            Else
                minValue = minValue - 1
            End If

            Return minValue
        End Function
#End If

    End Class

End Class
