''' <summary>
''' The Order element of ArrayOfOrder (Transaction_Response_falsh.vb): the order's customer and
''' its items, in the classes that file holds for them.
''' </summary>
<System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Public Class Order
    Public Property customer As ArrayOfOrderOrderCustomer
    Public Property OrderItems As ArrayOfOrderOrderOrderItem()
End Class
