''' <summary>
''' Asks before Write: OK writes the configuration to the module, which then reboots.
''' </summary>
Public Class frmQuestion

End Class
