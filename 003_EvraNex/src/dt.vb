Imports System.IO

''' <summary>
''' The secondary (cit) and quaternary (civ) imports. apz(source) picks the pair the timers run:
''' False for primary/tertiary, True for secondary/quaternary; it is MiriLor's ProductRules.apy
''' (IsProviderEnabled), called the same way on the same setting. apz() and aqa are the completion
''' steps that release the cit and civ markers; aqb is the quaternary import body and aqc the
''' 01:01 info-messages job of the secondary side, neither shown in the first commit.
''' </summary>
Friend Module dt
    Public Function apz(ByVal provider As String) As Boolean
        Return MiriLor.ProductRules.apy(provider)
    End Function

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
