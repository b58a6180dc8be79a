''' <summary>
''' The module's identity as the registry names its USB instances.
''' </summary>
Public Class DataConfig
    ''' <summary>
    ''' The part before "_" of an instance key name, as the registry hands it back (lower case).
    ''' </summary>
    Public Model As String = "ao200"
End Class
