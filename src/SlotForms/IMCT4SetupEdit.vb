' The MCT4SetupEdit window of each controller slot: one form class a slot, so that each slot has its own
' default instance (IMCT4SetupEdit1 ... IMCT4SetupEdit25, My.Forms.IMCT4SetupEditn).

Friend Class IMCT4SetupEdit1 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit2 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit3 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit4 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit5 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit6 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit7 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit8 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit9 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit10 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit11 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit12 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit13 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit14 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit15 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit16 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit17 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit18 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit19 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit20 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit21 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit22 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit23 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit24 : Inherits MCT4SetupEdit : End Class
Friend Class IMCT4SetupEdit25 : Inherits MCT4SetupEdit : End Class
