' Stands in for DevExpress.Data: sort order, selection event and the list access the grid and lookups share.
Namespace DevExpress.Data

    Public Enum ColumnSortOrder
        None = 0
        Ascending = 1
        Descending = 2
    End Enum

    ''' <summary>
    ''' Carries no data in this stub, unlike DevExpress, whose selection arguments report the Action
    ''' of the change and the ControllerRow it concerns.
    ''' </summary>
    Public Class SelectionChangedEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub SelectionChangedEventHandler(sender As Object, e As SelectionChangedEventArgs)

    Friend Module ListData

        ''' <summary>The rows of a data source: a list, BindingSource, DataTable/DataView, query or dictionary.</summary>
        Friend Function GetList(dataSource As Object, dataMember As String) As IList
            If dataSource Is Nothing Then Return New List(Of Object)()
            Dim resolved As Object
            Try
                resolved = ListBindingHelper.GetList(dataSource, If(dataMember, ""))
            Catch ex As ArgumentException
                resolved = dataSource
            End Try
            If TypeOf resolved Is IList Then Return DirectCast(resolved, IList)
            If TypeOf resolved Is IListSource Then Return DirectCast(resolved, IListSource).GetList()
            If TypeOf resolved Is IEnumerable AndAlso Not TypeOf resolved Is String Then
                Dim items As New List(Of Object)()
                For Each o In DirectCast(resolved, IEnumerable)
                    items.Add(o)
                Next
                Return items
            End If
            Return New List(Of Object)() From {resolved}
        End Function

        ''' <summary>The value of a property path ("a.b.c") on a row; a row of a DataView is read by column name.</summary>
        Friend Function GetValue(row As Object, path As String) As Object
            If row Is Nothing OrElse String.IsNullOrEmpty(path) Then Return row
            Dim current As Object = row
            For Each part In path.Split("."c)
                If current Is Nothing OrElse TypeOf current Is DBNull Then Return Nothing
                current = GetMember(current, part)
            Next
            Return current
        End Function

        Private Function GetMember(obj As Object, name As String) As Object
            Dim pd = TypeDescriptor.GetProperties(obj).Find(name, True)
            If pd IsNot Nothing Then Return pd.GetValue(obj)
            If TypeOf obj Is DataRow Then
                Dim dr = DirectCast(obj, DataRow)
                If dr.Table.Columns.Contains(name) Then Return dr(name)
            End If
            Dim f = obj.GetType().GetField(name)
            If f IsNot Nothing Then Return f.GetValue(obj)
            Return Nothing
        End Function

        Friend Sub SetValue(row As Object, path As String, value As Object)
            If row Is Nothing OrElse String.IsNullOrEmpty(path) Then Return
            Dim dot = path.LastIndexOf("."c)
            Dim owner = If(dot < 0, row, GetValue(row, path.Substring(0, dot)))
            Dim name = If(dot < 0, path, path.Substring(dot + 1))
            If owner Is Nothing Then Return
            Dim pd = TypeDescriptor.GetProperties(owner).Find(name, True)
            If pd Is Nothing OrElse pd.IsReadOnly Then Return
            pd.SetValue(owner, ConvertTo(value, pd.PropertyType))
        End Sub

        Friend Function ConvertTo(value As Object, target As Type) As Object
            If value Is Nothing OrElse TypeOf value Is DBNull Then
                If target.IsValueType AndAlso Nullable.GetUnderlyingType(target) Is Nothing Then
                    Return If(target Is GetType(DateTime) OrElse target.IsPrimitive OrElse target Is GetType(Decimal), Activator.CreateInstance(target), Nothing)
                End If
                Return If(target Is GetType(Object), value, Nothing)
            End If
            Dim t = If(Nullable.GetUnderlyingType(target), target)
            If t.IsInstanceOfType(value) Then Return value
            If TypeOf value Is String AndAlso String.IsNullOrEmpty(DirectCast(value, String)) AndAlso t IsNot GetType(String) Then
                Return If(Nullable.GetUnderlyingType(target) IsNot Nothing OrElse Not target.IsValueType, Nothing, Activator.CreateInstance(target))
            End If
            If t.IsEnum Then Return [Enum].ToObject(t, value)
            Try
                Return Convert.ChangeType(value, t)
            Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException
                Return value
            End Try
        End Function

        ''' <summary>The property names of the rows of a list (for columns made from the data source).</summary>
        Friend Function GetFieldNames(list As IList) As List(Of String)
            Dim names As New List(Of String)()
            Dim props As PropertyDescriptorCollection = Nothing
            If TypeOf list Is ITypedList Then
                props = DirectCast(list, ITypedList).GetItemProperties(Nothing)
            ElseIf list.Count > 0 AndAlso list(0) IsNot Nothing Then
                props = TypeDescriptor.GetProperties(list(0))
            Else
                Dim itemType = ListBindingHelper.GetListItemType(list)
                If itemType IsNot Nothing AndAlso itemType IsNot GetType(Object) Then props = TypeDescriptor.GetProperties(itemType)
            End If
            If props Is Nothing Then Return names
            For Each pd As PropertyDescriptor In props
                Dim display = TryCast(pd.Attributes(GetType(ComponentModel.DataAnnotations.DisplayAttribute)), ComponentModel.DataAnnotations.DisplayAttribute)
                If display IsNot Nothing AndAlso Not display.GetAutoGenerateField().GetValueOrDefault(True) Then Continue For
                If pd.IsBrowsable AndAlso Not GetType(IList).IsAssignableFrom(pd.PropertyType) Then names.Add(pd.Name)
            Next
            Return names
        End Function

        Friend Function ValuesEqual(a As Object, b As Object) As Boolean
            If a Is Nothing OrElse TypeOf a Is DBNull Then Return b Is Nothing OrElse TypeOf b Is DBNull
            If b Is Nothing OrElse TypeOf b Is DBNull Then Return False
            If a.Equals(b) Then Return True
            If TypeOf a Is IConvertible AndAlso TypeOf b Is IConvertible AndAlso Not TypeOf a Is String AndAlso Not TypeOf b Is String Then
                Try
                    Return Convert.ToDecimal(a) = Convert.ToDecimal(b)
                Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException
                End Try
            End If
            Return False
        End Function

    End Module

End Namespace
