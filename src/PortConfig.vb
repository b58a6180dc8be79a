''' <summary>
''' Serial settings of the connection to the module, and where the module's USB instances stand
''' in the registry.
''' </summary>
Public Class PortConfig

    Public Enum enmBaudRate
        _9600 = 9600
    End Enum
    Public Enum enmDataLength
        _8_Bits = 8
    End Enum
    Public Enum enmParity
        None = 0
    End Enum
    Public Enum enmStopBit
        _1_Bits = 1
    End Enum
    Public Enum enmTypCon
        USB = 0
    End Enum

    Public Structure _USBCFG
        ''' <summary>
        ''' Key under HKEY_LOCAL_MACHINE whose subkeys are the module's USB instances.
        ''' </summary>
        Public key1 As String
    End Structure

    Public UsbCfg As _USBCFG
    Public BaudRate As enmBaudRate
    Public DataBit As enmDataLength
    Public Parity As enmParity
    Public StopBit As enmStopBit
    Public Comm As Byte
    Public TypCon As enmTypCon
    ''' <summary>
    ''' Reply time-out in seconds.
    ''' </summary>
    Public TMOut As Double = 1

    Public Sub New()
        UsbCfg.key1 = "SYSTEM\CurrentControlSet\Enum\USB\VID_04D8&PID_000A"
    End Sub
End Class
