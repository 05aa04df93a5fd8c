' Extends a medicine substance strength entity with display text built from its strength unit and
' optional naming unit, and with checks run at save time. Each unit accessor first reads the
' entity's association. If that read throws ObjectDisposedException because the loading data
' context is gone, it queries a new TorriTixDataContext by the stored unit ID instead. ToString
' combines the substance text with these unit names. OnValidate runs on insert and update, sets
' the current user when none is stored, then calls Validate and ThrowExceptionOnValidationError in
' that order.
Imports System.ComponentModel
Imports Torritix.Common.Bll
Imports Torritix.Security
Imports System.Data.Linq

Partial Public Class tbl_MedicineSubstanceStrength
    Inherits EntityBase
    Implements ILinqToSqlValidate


    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Returns the strength unit's name, or an empty string when no unit row is found, so ToString
    ''' never concatenates Nothing.
    ''' </summary>
    Public ReadOnly Property col_StrengthLocalizedUnit As String
        Get
            Dim unit As tbl_MedicineUnit
            Try
                unit = Me.tbl_MedicineUnit
            Catch ex As System.ObjectDisposedException
                ' The fallback context is disposed as soon as the query returns, so the unit it
                ' yields is no longer attached to any open context.
                Using Db As New TorriTixDataContext
                    unit = (From t In Db.tbl_MedicineUnits
                            Where
                    t.col_ID = Me.col_StrengthMedicineUnitID
                    ).FirstOrDefault
                End Using
            End Try
            If Not unit Is Nothing Then
                Return unit.col_MedicineUnit
            Else
                Return String.Empty
            End If
        End Get
    End Property
    ''' <summary>
    ''' Uses the same fallback lookup as col_StrengthLocalizedUnit but returns the unit entity
    ''' itself, or Nothing; the setter writes the association directly.
    ''' </summary>
    Public Property tbl_MedicineUnitForStrength As tbl_MedicineUnit
        Get
            Dim unit As tbl_MedicineUnit
            Try
                unit = Me.tbl_MedicineUnit
            Catch ex As System.ObjectDisposedException
                Using Db As New TorriTixDataContext
                    unit = (From t In Db.tbl_MedicineUnits
                            Where
                    t.col_ID = Me.col_StrengthMedicineUnitID
                    ).FirstOrDefault
                End Using
            End Try
            If unit Is Nothing Then Return Nothing
            Return unit
        End Get
        Set(ByVal Value As tbl_MedicineUnit)
            Me.tbl_MedicineUnit = Value
        End Set
    End Property

    Public ReadOnly Property col_StrengthNamingLocalizedUnit As String
        Get
            Dim unit As String = String.Empty
            ' Without a naming quantity there is no naming unit to show, so the lookup is skipped
            ' and an empty string is returned.
            If col_Naming Is Nothing Then Return unit
            Dim tbl_MedicineUnitForNaming As tbl_MedicineUnit
            Try
                tbl_MedicineUnitForNaming = Me.tbl_MedicineUnit1
            Catch ex As System.ObjectDisposedException
                Using Db As New TorriTixDataContext
                    tbl_MedicineUnitForNaming = (From t In Db.tbl_MedicineUnits
                                                 Where
                                              t.col_ID = Me.col_NamingMedicineUnitID
                    ).FirstOrDefault
                End Using
            End Try
            If tbl_MedicineUnitForNaming IsNot Nothing Then
                unit = tbl_MedicineUnitForNaming.col_MedicineUnit
            End If
            Return unit
        End Get
    End Property
    ''' <summary>
    ''' Naming counterpart of tbl_MedicineUnitForStrength, reading tbl_MedicineUnit1 and falling
    ''' back to a lookup by col_NamingMedicineUnitID.
    ''' </summary>
    Public Property tbl_MedicineUnitForNaming As tbl_MedicineUnit
        Get
            Dim unit As tbl_MedicineUnit
            Try
                unit = Me.tbl_MedicineUnit1
            Catch ex As System.ObjectDisposedException
                Using Db As New TorriTixDataContext
                    unit = (From t In Db.tbl_MedicineUnits
                            Where
                    t.col_ID = Me.col_NamingMedicineUnitID
                    ).FirstOrDefault
                End Using
            End Try
            If unit Is Nothing Then Return Nothing
            Return unit
        End Get
        Set(ByVal Value As tbl_MedicineUnit)
            Me.tbl_MedicineUnit1 = Value
        End Set
    End Property

    Public Sub Validate() Implements ILinqToSqlValidate.Validate
        '   No other rules, so no need to do any more validation
    End Sub


    Public Overrides Function ToString() As String
        ' For example, strength 500 with unit "mg" and naming 5 with unit "ml" gives "<substance>
        ' - 500 mg / 5 ml"; with no naming the text stops at "<substance> - 500 mg".
        If col_Naming Is Nothing Then
            Return Me.tbl_MedicineSubstance.ToString() & " - " & Me.col_Strength & " " & Me.col_StrengthLocalizedUnit
        End If
        Return Me.tbl_MedicineSubstance.ToString() & " - " & Me.col_Strength & " " & Me.col_StrengthLocalizedUnit & " / " & Me.col_Naming & " " & Me.col_StrengthNamingLocalizedUnit
    End Function


    Private Sub OnValidate(ByVal action As ChangeAction)
        If (action = ChangeAction.Insert Or action = ChangeAction.Update) Then
            ' A zero or missing user ID is replaced by the current user's ID before validation, so
            ' the saved row records a user.
            If Me.col_UserID = 0 OrElse Me.col_UserID Is Nothing Then Me.col_UserID = User.UserId
            '   Perform validation rules
            Validate()

            '    Simple STOP the save operation by throwing a User defined error at this stage
            ThrowExceptionOnValidationError()
        End If
    End Sub

End Class
