Partial Class TableAdapterManager22
End Class
