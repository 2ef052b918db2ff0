' The ScanSetup window of each controller slot: one form class a slot, so that each slot has its own
' default instance (IScanSetup1 ... IScanSetup20, My.Forms.IScanSetupn).

Friend Class IScanSetup1 : Inherits ScanSetup : End Class
Friend Class IScanSetup2 : Inherits ScanSetup : End Class
Friend Class IScanSetup3 : Inherits ScanSetup : End Class
Friend Class IScanSetup4 : Inherits ScanSetup : End Class
Friend Class IScanSetup5 : Inherits ScanSetup : End Class
Friend Class IScanSetup6 : Inherits ScanSetup : End Class
Friend Class IScanSetup7 : Inherits ScanSetup : End Class
Friend Class IScanSetup8 : Inherits ScanSetup : End Class
Friend Class IScanSetup9 : Inherits ScanSetup : End Class
Friend Class IScanSetup10 : Inherits ScanSetup : End Class
Friend Class IScanSetup11 : Inherits ScanSetup : End Class
Friend Class IScanSetup12 : Inherits ScanSetup : End Class
Friend Class IScanSetup13 : Inherits ScanSetup : End Class
Friend Class IScanSetup14 : Inherits ScanSetup : End Class
Friend Class IScanSetup15 : Inherits ScanSetup : End Class
Friend Class IScanSetup16 : Inherits ScanSetup : End Class
Friend Class IScanSetup17 : Inherits ScanSetup : End Class
Friend Class IScanSetup18 : Inherits ScanSetup : End Class
Friend Class IScanSetup19 : Inherits ScanSetup : End Class
Friend Class IScanSetup20 : Inherits ScanSetup : End Class
