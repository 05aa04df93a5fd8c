' Maps rows of dbo.vie_MedicineSubstance into objects whose setters store values without notifying
' anyone. The read-only Substance property combines the name, strength, unit and the optional
' Naming pair into one display string. It chooses the format by which of Naming and
' SubstanceStrength hold text.
Imports System.Data.Linq.Mapping

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.vie_MedicineSubstance")> _
Public Class vie_MedicineSubstance

    Private _MedicineId As Integer

    Private _SubstanceOrder As Integer

    Private _SubstanceName As String

    Private _SubstanceStrength As String

    Private _SubstanceUnit As String

    Private _Naming As String

    Private _NamingUnit As String

    ''' <summary>
    ''' Computed on each read and not mapped to a column. With name X, strength 10, unit mg, Naming
    ''' 1 and NamingUnit ml, it gives X - 10 mg / 1 ml.
    ''' </summary>
    Public ReadOnly Property Substance() As String
        Get

            ' sätter ihop substans till en sträng som ska visas

            If Not String.IsNullOrEmpty(Naming) Then
                ' Chosen whenever Naming has text, even if SubstanceStrength is empty, which
                ' leaves a double space after the dash. A Nothing unit leaves a trailing space,
                ' because concatenation treats Nothing as empty.
                Return String.Format("{0} - {1} / {2}",
                        SubstanceName,
                        SubstanceStrength & " " & SubstanceUnit,
                        Naming & " " & NamingUnit)
            ElseIf Not String.IsNullOrEmpty(SubstanceStrength) Then
                ' Chosen when Naming is empty or Nothing but the strength has text, giving for
                ' example X - 10 mg.
                Return String.Format("{0} - {1}",
                                    SubstanceName,
                                    SubstanceStrength & " " & SubstanceUnit)
            Else
                ' Neither part has text, so this returns the name alone, which may be Nothing
                ' since the column allows NULL.
                Return SubstanceName
            End If

        End Get
    End Property

    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' No member is marked as the primary key; MedicineId and SubstanceOrder are both NOT NULL
    ''' integers.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MedicineId", DbType:="Int NOT NULL")> _
    Public Property MedicineId() As Integer
        Get
            Return Me._MedicineId
        End Get
        Set(ByVal value As Integer)
            ' The comparison only avoids rewriting an equal value; nothing is notified.
            If ((Me._MedicineId = value) _
                        = False) Then
                Me._MedicineId = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubstanceOrder", DbType:="Int NOT NULL")> _
    Public Property SubstanceOrder() As Integer
        Get
            Return Me._SubstanceOrder
        End Get
        Set(ByVal value As Integer)
            If ((Me._SubstanceOrder = value) _
                        = False) Then
                Me._SubstanceOrder = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text columns, this one up to 225 characters, are nullable, so each can be Nothing when
    ''' read.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubstanceName", DbType:="NVarChar(225)")> _
    Public Property SubstanceName() As String
        Get
            Return Me._SubstanceName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SubstanceName, value) = False) Then
                Me._SubstanceName = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubstanceStrength", DbType:="NVarChar(50)")> _
    Public Property SubstanceStrength() As String
        Get
            Return Me._SubstanceStrength
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SubstanceStrength, value) = False) Then
                Me._SubstanceStrength = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubstanceUnit", DbType:="NVarChar(150)")> _
    Public Property SubstanceUnit() As String
        Get
            Return Me._SubstanceUnit
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SubstanceUnit, value) = False) Then
                Me._SubstanceUnit = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Naming", DbType:="NVarChar(50)")> _
    Public Property Naming() As String
        Get
            Return Me._Naming
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Naming, value) = False) Then
                Me._Naming = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NamingUnit", DbType:="NVarChar(150)")> _
    Public Property NamingUnit() As String
        Get
            Return Me._NamingUnit
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._NamingUnit, value) = False) Then
                Me._NamingUnit = value
            End If
        End Set
    End Property
End Class
