' The Report window of each controller slot: one form class a slot, so that each slot has its own
' default instance (IReport1 ... IReport15, My.Forms.IReportn).

Friend Class IReport1 : Inherits Report : End Class
Friend Class IReport2 : Inherits Report : End Class
Friend Class IReport3 : Inherits Report : End Class
Friend Class IReport4 : Inherits Report : End Class
Friend Class IReport5 : Inherits Report : End Class
Friend Class IReport6 : Inherits Report : End Class
Friend Class IReport7 : Inherits Report : End Class
Friend Class IReport8 : Inherits Report : End Class
Friend Class IReport9 : Inherits Report : End Class
Friend Class IReport10 : Inherits Report : End Class
Friend Class IReport11 : Inherits Report : End Class
Friend Class IReport12 : Inherits Report : End Class
Friend Class IReport13 : Inherits Report : End Class
Friend Class IReport14 : Inherits Report : End Class
Friend Class IReport15 : Inherits Report : End Class
