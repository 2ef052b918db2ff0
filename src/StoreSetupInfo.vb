''' <summary>
''' Stores a setup record into one of the numbered startup slots
''' </summary>
Public Class StoreSetupInfo

    ''' <summary>
    ''' The number picks one of fifty fixed MainStartup fields; anything outside 1 to 50, such
    ''' as 0, a negative number or 51, matches no Case and is ignored without error.
    ''' </summary>
    Public Shared Sub SaveValues(SetupInfoTemp As SetupInfo, SetupInfoNumber As Integer)
        ' For example, SaveValues(x, 7) assigns x to MainStartup.SetupInfo7, while
        ' SaveValues(x, 51) changes nothing.
        Select Case SetupInfoNumber
            Case 1
                ' Whatever is passed, including Nothing, replaces the slot's previous value
                ' outright; there is no merging with what was stored before.
                MainStartup.SetupInfo1 = SetupInfoTemp
            Case 2
                MainStartup.SetupInfo2 = SetupInfoTemp
            Case 3
                MainStartup.SetupInfo3 = SetupInfoTemp
            Case 4
                MainStartup.SetupInfo4 = SetupInfoTemp
            Case 5
                MainStartup.SetupInfo5 = SetupInfoTemp
            Case 6
                MainStartup.SetupInfo6 = SetupInfoTemp
            Case 7
                MainStartup.SetupInfo7 = SetupInfoTemp
            Case 8
                MainStartup.SetupInfo8 = SetupInfoTemp
            Case 9
                MainStartup.SetupInfo9 = SetupInfoTemp
            Case 10
                MainStartup.SetupInfo10 = SetupInfoTemp
            Case 11
                MainStartup.SetupInfo11 = SetupInfoTemp
            Case 12
                MainStartup.SetupInfo12 = SetupInfoTemp
            ' Each Case writes a different field, so saving to slot 13 never touches slots 12
            ' or 14.
            Case 13
                MainStartup.SetupInfo13 = SetupInfoTemp
            Case 14
                MainStartup.SetupInfo14 = SetupInfoTemp
            Case 15
                MainStartup.SetupInfo15 = SetupInfoTemp
            Case 16
                MainStartup.SetupInfo16 = SetupInfoTemp
            Case 17
                MainStartup.SetupInfo17 = SetupInfoTemp
            Case 18
                MainStartup.SetupInfo18 = SetupInfoTemp
            Case 19
                MainStartup.SetupInfo19 = SetupInfoTemp
            Case 20
                MainStartup.SetupInfo20 = SetupInfoTemp
            Case 21
                MainStartup.SetupInfo21 = SetupInfoTemp
            Case 22
                MainStartup.SetupInfo22 = SetupInfoTemp
            Case 23
                MainStartup.SetupInfo23 = SetupInfoTemp
            Case 24
                MainStartup.SetupInfo24 = SetupInfoTemp
            ' Saving twice to the same number keeps only the later record.
            Case 25
                MainStartup.SetupInfo25 = SetupInfoTemp
            Case 26
                MainStartup.SetupInfo26 = SetupInfoTemp
            Case 27
                MainStartup.SetupInfo27 = SetupInfoTemp
            Case 28
                MainStartup.SetupInfo28 = SetupInfoTemp
            Case 29
                MainStartup.SetupInfo29 = SetupInfoTemp
            Case 30
                MainStartup.SetupInfo30 = SetupInfoTemp
            Case 31
                MainStartup.SetupInfo31 = SetupInfoTemp
            Case 32
                MainStartup.SetupInfo32 = SetupInfoTemp
            Case 33
                MainStartup.SetupInfo33 = SetupInfoTemp
            Case 34
                MainStartup.SetupInfo34 = SetupInfoTemp
            Case 35
                MainStartup.SetupInfo35 = SetupInfoTemp
            Case 36
                MainStartup.SetupInfo36 = SetupInfoTemp
            Case 37
                MainStartup.SetupInfo37 = SetupInfoTemp
            ' The mapping is one to one: the slot number equals the numeric suffix of the
            ' field name.
            Case 38
                MainStartup.SetupInfo38 = SetupInfoTemp
            Case 39
                MainStartup.SetupInfo39 = SetupInfoTemp
            Case 40
                MainStartup.SetupInfo40 = SetupInfoTemp
            Case 41
                MainStartup.SetupInfo41 = SetupInfoTemp
            Case 42
                MainStartup.SetupInfo42 = SetupInfoTemp
            Case 43
                MainStartup.SetupInfo43 = SetupInfoTemp
            Case 44
                MainStartup.SetupInfo44 = SetupInfoTemp
            Case 45
                MainStartup.SetupInfo45 = SetupInfoTemp
            Case 46
                MainStartup.SetupInfo46 = SetupInfoTemp
            Case 47
                MainStartup.SetupInfo47 = SetupInfoTemp
            Case 48
                MainStartup.SetupInfo48 = SetupInfoTemp
            Case 49
                MainStartup.SetupInfo49 = SetupInfoTemp
            ' Fifty is the upper bound; using slot 51 would need a new field on MainStartup
            ' and a matching Case here, otherwise calls with 51 keep being ignored.
            Case 50
                MainStartup.SetupInfo50 = SetupInfoTemp
        End Select
    End Sub

End Class
