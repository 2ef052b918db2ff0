' Main1 members that the misc files (Read.vb) use and no piece declares.

Partial Public Class Main1

    ''' <summary>
    ''' The request number Read.WELVIMEXUnits hands to ReadHoldingRegisters, UpdateOnce and IsBusy;
    ''' nothing sets it, so it stays 0, the number the other readers use.
    ''' </summary>
    Friend COMMSPort As Short = 0

End Class
