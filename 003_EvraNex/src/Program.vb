Module Program
    Sub Main()
        MaintenanceService.RunService()
    End Sub
End Module
