' The MCT4ProfileEditor window of each controller slot: one form class a slot, so that each slot has its own
' default instance (IMCT4ProfileEditor1 ... IMCT4ProfileEditor25, My.Forms.IMCT4ProfileEditorn).

Friend Class IMCT4ProfileEditor1 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor2 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor3 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor4 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor5 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor6 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor7 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor8 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor9 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor10 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor11 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor12 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor13 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor14 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor15 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor16 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor17 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor18 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor19 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor20 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor21 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor22 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor23 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor24 : Inherits MCT4ProfileEditor : End Class
Friend Class IMCT4ProfileEditor25 : Inherits MCT4ProfileEditor : End Class
