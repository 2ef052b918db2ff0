' The OpenLoop window of each controller slot: one form class a slot, so that each slot has its own
' default instance (IOpenLoop1 ... IOpenLoop20, My.Forms.IOpenLoopn).

Friend Class IOpenLoop1 : Inherits OpenLoop : End Class
Friend Class IOpenLoop2 : Inherits OpenLoop : End Class
Friend Class IOpenLoop3 : Inherits OpenLoop : End Class
Friend Class IOpenLoop4 : Inherits OpenLoop : End Class
Friend Class IOpenLoop5 : Inherits OpenLoop : End Class
Friend Class IOpenLoop6 : Inherits OpenLoop : End Class
Friend Class IOpenLoop7 : Inherits OpenLoop : End Class
Friend Class IOpenLoop8 : Inherits OpenLoop : End Class
Friend Class IOpenLoop9 : Inherits OpenLoop : End Class
Friend Class IOpenLoop10 : Inherits OpenLoop : End Class
Friend Class IOpenLoop11 : Inherits OpenLoop : End Class
Friend Class IOpenLoop12 : Inherits OpenLoop : End Class
Friend Class IOpenLoop13 : Inherits OpenLoop : End Class
Friend Class IOpenLoop14 : Inherits OpenLoop : End Class
Friend Class IOpenLoop15 : Inherits OpenLoop : End Class
Friend Class IOpenLoop16 : Inherits OpenLoop : End Class
Friend Class IOpenLoop17 : Inherits OpenLoop : End Class
Friend Class IOpenLoop18 : Inherits OpenLoop : End Class
Friend Class IOpenLoop19 : Inherits OpenLoop : End Class
Friend Class IOpenLoop20 : Inherits OpenLoop : End Class
