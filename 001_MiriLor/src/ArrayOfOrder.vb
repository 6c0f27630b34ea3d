''' <summary>A saved list of web store orders, as the XML serializer reads it from a file.</summary>
<System.Xml.Serialization.XmlRoot("ArrayOfOrder")>
Public Class ArrayOfOrder
    <System.Xml.Serialization.XmlElement("Order")>
    Public Property Orders As New List(Of MiriLor.OrderTasks.Order)
End Class
