Module Program
    Sub Main()
        OrderWatchService.RunService()
    End Sub
End Module
