''' <summary>
''' Holds a store login, password, web service key and service URL as settable strings.
''' </summary>
Public Class ServiceCredentials
    Public Property StoreLogin As String
    Public Property StorePassword As String
    Public Property WebServiceKey As String
    Public Property ServiceUrl As String
End Class
