' Starts the controller stand-in (stubs/ModbusController.vb) by hand:
'   mono stubs/ControllerStandIn/bin/Debug/ControllerStandIn.exe [127.0.0.x] [address=value ...]
' Each address=value presets a holding register of unit 1 before it answers. Stops on Enter, or with
' redirected input (in the background) when it is killed.
Module Program
    Sub Main(args As String())
        Dim ip = If(args.FirstOrDefault(Function(a) Not a.Contains("=")), "127.0.0.1")
        Using controller As New ControllerStandIn.ModbusController(ip)
            For Each preset In args.Where(Function(a) a.Contains("="))
                Dim parts = preset.Split("="c)
                controller.Register(1, CInt(parts(0))) = CUShort(CInt(parts(1)) And &HFFFF)
            Next
            controller.Start()
            Console.WriteLine($"Controller stand-in: Modbus TCP on {ip}:502. Press Enter to stop.")
            If Console.IsInputRedirected Then Threading.Thread.Sleep(Threading.Timeout.Infinite)
            Console.ReadLine()
        End Using
    End Sub
End Module
