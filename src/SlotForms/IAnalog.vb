' The Analog window of each controller slot: one form class a slot, so that each slot has its own
' default instance (IAnalog1 ... IAnalog25, My.Forms.IAnalogn).

Friend Class IAnalog1 : Inherits Analog : End Class
Friend Class IAnalog2 : Inherits Analog : End Class
Friend Class IAnalog3 : Inherits Analog : End Class
Friend Class IAnalog4 : Inherits Analog : End Class
Friend Class IAnalog5 : Inherits Analog : End Class
Friend Class IAnalog6 : Inherits Analog : End Class
Friend Class IAnalog7 : Inherits Analog : End Class
Friend Class IAnalog8 : Inherits Analog : End Class
Friend Class IAnalog9 : Inherits Analog : End Class
Friend Class IAnalog10 : Inherits Analog : End Class
Friend Class IAnalog11 : Inherits Analog : End Class
Friend Class IAnalog12 : Inherits Analog : End Class
Friend Class IAnalog13 : Inherits Analog : End Class
Friend Class IAnalog14 : Inherits Analog : End Class
Friend Class IAnalog15 : Inherits Analog : End Class
Friend Class IAnalog16 : Inherits Analog : End Class
Friend Class IAnalog17 : Inherits Analog : End Class
Friend Class IAnalog18 : Inherits Analog : End Class
Friend Class IAnalog19 : Inherits Analog : End Class
Friend Class IAnalog20 : Inherits Analog : End Class
Friend Class IAnalog21 : Inherits Analog : End Class
Friend Class IAnalog22 : Inherits Analog : End Class
Friend Class IAnalog23 : Inherits Analog : End Class
Friend Class IAnalog24 : Inherits Analog : End Class
Friend Class IAnalog25 : Inherits Analog : End Class
