' Stands in for the workflow markup serializer of Windows Workflow Foundation
' (System.Workflow.ComponentModel.Serialization), which Mono does not have. It reads the XAML-like markup in
' which rule sets are stored: an element is an object (rule types in the workflow namespace, other types by
' their clr-namespace), an attribute or an Owner.Property element sets a property or fills a collection.
Imports System.Collections
Imports System.ComponentModel
Imports System.Globalization
Imports System.Reflection
Imports System.Xml

Namespace System.Workflow.ComponentModel.Serialization

    Public Class WorkflowMarkupSerializer

        Private Const WorkflowNamespace As String = "http://schemas.microsoft.com/winfx/2006/xaml/workflow"

        Public Function Deserialize(ByVal reader As XmlReader) As Object
            Dim doc As New XmlDocument()
            doc.Load(reader)
            Return ReadObject(doc.DocumentElement)
        End Function

        Private Function ReadObject(ByVal element As XmlElement) As Object
            If element.LocalName = "Null" Then Return Nothing
            Dim t = ResolveType(element)
            If Type.GetTypeCode(t) <> TypeCode.Object Then Return ConvertText(element.InnerText, t)

            Dim instance = Activator.CreateInstance(t)
            For Each a As XmlAttribute In element.Attributes
                If a.Prefix = "xmlns" OrElse a.Name = "xmlns" OrElse a.NamespaceURI <> "" Then Continue For
                Dim p = t.GetProperty(a.LocalName)
                If p Is Nothing OrElse Not p.CanWrite Then Continue For
                If a.Value.StartsWith("{") Then
                    p.SetValue(instance, Nothing, Nothing)
                Else
                    p.SetValue(instance, ConvertText(a.Value, p.PropertyType), Nothing)
                End If
            Next
            For Each child In element.ChildNodes.OfType(Of XmlElement)()
                Dim dot = child.LocalName.IndexOf("."c)
                If dot < 0 Then Continue For
                Dim p = t.GetProperty(child.LocalName.Substring(dot + 1))
                If p Is Nothing Then Continue For
                Dim items = child.ChildNodes.OfType(Of XmlElement)().Select(Function(c) ReadObject(c)).ToList()
                Dim current = p.GetValue(instance, Nothing)
                If TypeOf current Is IList AndAlso Not TypeOf current Is Array Then
                    For Each item In items
                        DirectCast(current, IList).Add(item)
                    Next
                ElseIf p.CanWrite Then
                    p.SetValue(instance, items.FirstOrDefault(), Nothing)
                End If
            Next
            Return instance
        End Function

        Private Function ResolveType(ByVal element As XmlElement) As Type
            Dim ns = element.NamespaceURI
            Dim fullName As String
            If ns = WorkflowNamespace Then
                fullName = "System.Workflow.Activities.Rules." & element.LocalName
            ElseIf ns.StartsWith("clr-namespace:") Then
                fullName = ns.Substring("clr-namespace:".Length).Split(";"c)(0) & "." & element.LocalName
            Else
                Throw New XmlException("Markup element " & element.Name & " has no known type.")
            End If
            For Each asm In AppDomain.CurrentDomain.GetAssemblies()
                Dim t = asm.GetType(fullName)
                If t IsNot Nothing Then Return t
            Next
            Throw New XmlException("Type " & fullName & " of markup element " & element.Name & " is not known.")
        End Function

        Private Function ConvertText(ByVal text As String, ByVal t As Type) As Object
            If t Is GetType(String) Then Return text
            If t.IsEnum Then Return [Enum].Parse(t, text)
            Return TypeDescriptor.GetConverter(t).ConvertFromString(Nothing, CultureInfo.InvariantCulture, text)
        End Function

    End Class

End Namespace
