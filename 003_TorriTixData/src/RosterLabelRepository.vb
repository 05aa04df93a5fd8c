' Reads roster labels. GetById looks up one label by its ID in a data context it creates itself.
' IsLabelUsed queries the context passed to the constructor for roster appointments that carry the
' label.
#Region "Imports"
Imports System.Linq.Expressions
#End Region 'Imports

Public Class RosterLabelRepository
#Region "Private Variables"
    ReadOnly Context As TorriTixDataContext
#End Region 'Private Variables

#Region "Constructor"
    Public Sub New(ByVal DbContext As TorriTixDataContext)
        Context = DbContext
    End Sub
#End Region 'Constructor

#Region "Public Methods"

    ''' <summary>
    ''' Returns Nothing when no label has that ID.
    ''' </summary>
    Public Function GetById(ByVal pId As Integer) As tbl_RosterLabel
        Dim lItem As tbl_RosterLabel = Nothing
        Using lDbContext As New TorriTixDataContext
            lItem = (From item In lDbContext.tbl_RosterLabels Where item.col_LabelID = pId).FirstOrDefault
        End Using
        Return lItem
    End Function
    Public Function IsLabelUsed(ByVal pLabelID As Integer) As Boolean
        'Apppintments
        Dim lAppointments = From a In Context.tbl_RosterAppointments
                            Where a.col_Label = pLabelID
                            Select a
        ' Any match, even a single appointment, makes the label count as used.
        If lAppointments.Count < 1 Then Return False
        Return True
    End Function
#End Region 'Public Methods
End Class
