Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_TelmezoJournal, keyed by col_AnimalID, col_Date, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_TelmezoJournal")>
Partial Public Class tbl_TelmezoJournal

    Private _tbl_Animal As EntityRef(Of tbl_Animal)
    Private _tbl_TelmezoRegularTooths As EntitySet(Of tbl_TelmezoRegularTooth)

    Public Sub New()
        ' The add and remove callbacks point each tooth record's tbl_TelmezoJournal at this
        ' journal while it is in the set, and clear it when it is removed.
        _tbl_TelmezoRegularTooths = New EntitySet(Of tbl_TelmezoRegularTooth)(Sub(e) e.tbl_TelmezoJournal = Me, Sub(e) e.tbl_TelmezoJournal = Nothing)
    End Sub

    ''' <summary>
    ''' There is no IDENTITY here. The key is the pair col_AnimalID plus col_Date, so both must be
    ''' set before insert, and no two rows may share the same animal and timestamp.
    ''' </summary>
    <Column(DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property col_AnimalID As Integer

    <Column(DbType:="DateTime NOT NULL", IsPrimaryKey:=True)>
    Public Property col_Date As Date

    <Association(Name:="tbl_Animal_tbl_TelmezoJournal", Storage:="_tbl_Animal", ThisKey:="col_AnimalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Animal As tbl_Animal
        Get
            Return _tbl_Animal.Entity
        End Get
        Set(value As tbl_Animal)
            ' Clearing the animal writes Nothing into the non-nullable Integer col_AnimalID, which
            ' VB stores as 0.
            EntityAssociation.AssignParent(Me, _tbl_Animal, value, Function(p) p.tbl_TelmezoJournals, Sub(p) If p IsNot Nothing Then col_AnimalID = p.col_ID Else col_AnimalID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' Tooth rows match on both key columns, so a tooth belongs here only when its col_AnimalID and
    ''' col_Date both equal this journal's.
    ''' </summary>
    <Association(Name:="tbl_TelmezoJournal_tbl_TelmezoRegularTooth", Storage:="_tbl_TelmezoRegularTooths", ThisKey:="col_AnimalID,col_Date", OtherKey:="col_AnimalID,col_Date")>
    Public Property tbl_TelmezoRegularTooths As EntitySet(Of tbl_TelmezoRegularTooth)
        Get
            Return _tbl_TelmezoRegularTooths
        End Get
        Set(value As EntitySet(Of tbl_TelmezoRegularTooth))
            _tbl_TelmezoRegularTooths.Assign(value)
        End Set
    End Property
End Class
