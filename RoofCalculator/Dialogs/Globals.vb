Namespace Dialogs
''' <summary>
''' What the program's windows share.
''' </summary>
Public Module Globals
    ''' <summary>
    ''' Talks to the activation service for this machine (the machine code the licence check compares).
    ''' </summary>
    Public LicenseActivator As New SYVEZA.LicenseActivator(SYVEZA.HardwareInfo.GenerateUID())
End Module
End Namespace
