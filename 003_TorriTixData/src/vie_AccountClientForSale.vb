Imports System.Data.Linq.Mapping 

<Table(Name:="dbo.vie_AccountClientForSale")> _
Partial Public Class vie_AccountClientForSale

    ''' <summary>
    ''' LINQ to SQL needs a public parameterless constructor to create one instance per view row;
    ''' MyBase.New only runs the Object constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Storage names the backing field, so rows read from the view fill _col_SaleID directly and
    ''' skip this setter.
    ''' </summary>
    <Column(Storage:="_col_SaleID", DbType:="Int NOT NULL")> _
    Public Property col_SaleID() As Integer
        Get
            Return Me._col_SaleID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_SaleID = value) _
                        = False) Then
                Me._col_SaleID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")> _
    Public Property col_AccountClientID() As Integer
        Get
            Return Me._col_AccountClientID
        End Get
        Set(ByVal value As Integer)
            ' Writing the same number again is skipped, and nothing else depends on the
            ' comparison.
            If ((Me._col_AccountClientID = value) _
                        = False) Then
                Me._col_AccountClientID = value
            End If
        End Set
    End Property

End Class
