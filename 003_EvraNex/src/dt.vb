Imports System.IO

''' <summary>
''' The secondary (cit) and quaternary (civ) imports, which the timers run when
''' ProductRules.IsProviderEnabled holds for the provider setting. apz() and aqa are the completion
''' steps that release the cit and civ markers; aqb is the quaternary import body and aqc the
''' 01:01 info-messages job of the secondary side, neither shown in the first commit.
''' </summary>
Friend Module dt
    Public Sub apz()
        If File.Exists(cit) Then File.Delete(cit)
    End Sub

    Public Sub aqa()
        If File.Exists(civ) Then File.Delete(civ)
    End Sub

    Public Sub aqb()
    End Sub

    Public Sub aqc()
    End Sub
End Module
