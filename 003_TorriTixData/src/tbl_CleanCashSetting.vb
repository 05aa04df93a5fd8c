' Hand-written part of the clean cash setting entity. GetID exposes the primary key to EntityBase,
' and BuildUsedPosID builds the export POS ID by combining an organization number with the stored
' register numbers. The layout comes from the format ID in col_PosIdFormatEnumID.
Imports Torritix.Common.DevTypes

Partial Public Class tbl_CleanCashSetting : Inherits EntityBase


#Region "Overrides"
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function
#End Region

#Region "CustomCode - Do not overwrite"
    ''' <summary> Constructs the string to be used as PosID and Pos Info for export </summary>
    Public Function BuildUsedPosID(orgNr As String) As String
        ' Example with orgNr "AB" and col_RegisterNumber "12": this layout gives "AB12", and the
        ' next one gives "12AB".
        If PosIDFormat = PosIDFormat.organizationNrAndRegisterNumber Then
            Return orgNr + col_RegisterNumber
        ElseIf PosIDFormat = PosIDFormat.registerNumberAndOrganizationNr Then
            Return col_RegisterNumber + orgNr
        ElseIf PosIDFormat = PosIDFormat.registerNumber Then
            Return col_RegisterNumber
        ElseIf PosIDFormat = PosIDFormat.registerNumberEx Then
            Return col_RegisterNumberEx
        Else
            ' Only these four formats are supported; any other stored ID ends here.
            Throw New Torritix.Common.TorriTixException("Unhandled DevTypes.PosIDFormat")
        End If
    End Function

    Public ReadOnly Property PosIDFormat() As PosIDFormat
        Get
            ' CType does not validate, so an undefined number still produces an enum value, and
            ' BuildUsedPosID then throws for it.
            Return CType(col_PosIdFormatEnumID, PosIDFormat)
        End Get
    End Property


#End Region


End Class
