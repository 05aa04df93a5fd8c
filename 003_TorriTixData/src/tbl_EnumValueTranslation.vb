Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_EnumValueTranslation, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_EnumValueTranslation")>
Partial Public Class tbl_EnumValueTranslation
    Inherits EntityBase

    ''' <summary>
    ''' Deferred link to the enum value this translation belongs to. It is set only through
    ''' tbl_EnumValue so that col_RefEnumValueID follows it.
    ''' </summary>
    Private _tbl_EnumValue As EntityRef(Of tbl_EnumValue)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' Declared NOT NULL and typed as a plain Integer, unlike the nullable keys in the other rows.
    ''' </summary>
    <Column(DbType:="Int NOT NULL")>
    Public Property col_RefEnumValueID As Integer

    <Column(DbType:="NVarChar(100)")>
    Public Property col_EnumText As String

    <Column(DbType:="NVarChar(100)")>
    Public Property col_Languagecode As String

    ''' <summary>
    ''' Joins col_RefEnumValueID here to col_ID on the enum value, with this row on the foreign-key
    ''' side.
    ''' </summary>
    <Association(Name:="tbl_EnumValue_tbl_EnumValueTranslation", Storage:="_tbl_EnumValue", ThisKey:="col_RefEnumValueID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_EnumValue As tbl_EnumValue
        Get
            Return _tbl_EnumValue.Entity
        End Get
        Set(value As tbl_EnumValue)
            ' The key lambda copies the parent's col_ID. Because col_RefEnumValueID is a
            ' non-nullable Integer, VB turns the Nothing written on clearing into 0.
            EntityAssociation.AssignParent(Me, _tbl_EnumValue, value, Function(p) p.tbl_EnumValueTranslations, Sub(p) If p IsNot Nothing Then col_RefEnumValueID = p.col_ID Else col_RefEnumValueID = Nothing)
        End Set
    End Property
End Class
