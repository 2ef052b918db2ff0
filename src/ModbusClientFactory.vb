Imports AxMBAXPLib

''' <summary>
''' Factory for creating Modbus client instances that implement IModbusClient
''' </summary>
Public Class ModbusClientFactory
    ''' <summary>
    ''' Creates a Modbus client using the AxMbaxp control
    ''' </summary>
    Public Shared Function CreateModbusClient(axMbaxpControl As AxMBAXPLib.AxMbaxp) As IModbusClient
        ' Each overload only forwards its arguments to the matching AxMbaxpModbusClient
        ' constructor and returns the result as IModbusClient.
        Return New AxMbaxpModbusClient(axMbaxpControl)
    End Function

    ''' <summary>
    ''' Creates a Modbus client using the AxMbaxp control with specific slave address
    ''' </summary>
    Public Shared Function CreateModbusClient(axMbaxpControl As AxMBAXPLib.AxMbaxp, slaveAddress As Byte) As IModbusClient
        ' The slave address is a Byte, so the caller must pass a value from 0 to 255.
        Return New AxMbaxpModbusClient(axMbaxpControl, slaveAddress)
    End Function

    ''' <summary>
    ''' Creates a Modbus client using the AxMbaxp control with specific slave address and update rate
    ''' </summary>
    Public Shared Function CreateModbusClient(axMbaxpControl As AxMBAXPLib.AxMbaxp, slaveAddress As Byte, updateRate As Integer) As IModbusClient
        ' Same as the overload above, with the update rate also set by the caller.
        Return New AxMbaxpModbusClient(axMbaxpControl, slaveAddress, updateRate)
    End Function

    ''' <summary>
    ''' Convenience method to create client from SetupInfo
    ''' </summary>
    Public Shared Function CreateModbusClient(axMbaxpControl As AxMBAXPLib.AxMbaxp, setupInfo As SetupInfo) As IModbusClient
        ' The update rate is always 25 here, and CByte throws OverflowException if NetworkAddr is
        ' outside 0 to 255.
        Return New AxMbaxpModbusClient(axMbaxpControl, CByte(setupInfo.NetworkAddr), 25)
    End Function
End Class
