' Stand-in for the FTDI D2XX USB driver module D2XX_Unit_NET (calls into FTD2XX.DLL, a Windows
' device driver that does not exist here). No device is ever found: every open fails with
' "device not found" and every call on a handle fails with "invalid handle".
Public Module D2XX_Unit_NET

    Private Const FT_INVALID_HANDLE As Integer = 1
    Private Const FT_DEVICE_NOT_FOUND As Integer = 2

    ''' <summary>Purge mask: receive queue</summary>
    Public Const FT_PURGE_RX As Integer = 1
    ''' <summary>Purge mask: transmit queue</summary>
    Public Const FT_PURGE_TX As Integer = 2

    ''' <summary>Handle of the opened device (0 = none)</summary>
    Public FT_Handle As Integer
    ''' <summary>Status of the last driver call</summary>
    Public FT_Status As Integer
    ''' <summary>Bytes waiting in the receive queue</summary>
    Public FT_RxQ_Bytes As Integer
    ''' <summary>Bytes waiting in the transmit queue</summary>
    Public FT_TxQ_Bytes As Integer
    ''' <summary>Event status of the device</summary>
    Public FT_EventStatus As Integer

    ''' <summary>
    ''' Opens the device at a 0-based index. No device is attached: handle stays 0.
    ''' </summary>
    Public Function FT_OpenByIndex(ByVal index As Integer, ByRef handle As Integer) As Integer
        handle = 0
        Return FT_DEVICE_NOT_FOUND
    End Function

    ''' <summary>
    ''' Closes a device handle.
    ''' </summary>
    Public Function FT_Close(ByVal handle As Integer) As Integer
        Return FT_INVALID_HANDLE
    End Function

    ''' <summary>
    ''' Purges the receive and/or transmit queue given by mask.
    ''' </summary>
    Public Function FT_Purge(ByVal handle As Integer, ByVal mask As Integer) As Integer
        Return FT_INVALID_HANDLE
    End Function

    ''' <summary>
    ''' Gets the queue counts and event status of a device.
    ''' </summary>
    Public Function FT_GetStatus(ByVal handle As Integer, ByRef rxBytes As Integer, ByRef txBytes As Integer, ByRef eventStatus As Integer) As Integer
        rxBytes = 0
        txBytes = 0
        eventStatus = 0
        Return FT_INVALID_HANDLE
    End Function

    ''' <summary>
    ''' Reads size bytes into the buffer starting at buffer (the first element, passed ByRef).
    ''' </summary>
    Public Function FT_Read_Bytes(ByVal handle As Integer, ByRef buffer As Byte, ByVal size As Integer, ByRef bytesReturned As Integer) As Integer
        bytesReturned = 0
        Return FT_INVALID_HANDLE
    End Function

    ''' <summary>
    ''' Writes size bytes of buffer to the device.
    ''' </summary>
    Public Function FT_Write(ByVal handle As Integer, ByVal buffer() As Byte, ByVal size As Integer, ByRef bytesWritten As Integer) As Integer
        bytesWritten = 0
        Return FT_INVALID_HANDLE
    End Function

End Module
