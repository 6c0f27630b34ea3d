Imports System.IO

''' <summary>
''' The secondary and quaternary imports, which the timers run when ProductRules.IsProviderEnabled
''' holds for the provider setting. The two Release steps complete them by releasing their marker
''' files; aqb is the quaternary import body and aqc the 01:01 info-messages job of the secondary
''' side, whose work the program lacks.
''' </summary>
Friend Module dt
    Public Sub ReleaseSecondaryImportMarker()
        If File.Exists(SecondaryImportMarker) Then File.Delete(SecondaryImportMarker)
    End Sub

    Public Sub ReleaseQuaternaryImportMarker()
        If File.Exists(QuaternaryImportMarker) Then File.Delete(QuaternaryImportMarker)
    End Sub

    Public Sub aqb()
    End Sub

    Public Sub aqc()
    End Sub
End Module
