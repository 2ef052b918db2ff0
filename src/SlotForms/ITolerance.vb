' The Tolerance window of each controller slot: one form class a slot, so that each slot has its own
' default instance (ITolerance1 ... ITolerance20, My.Forms.ITolerancen).

Friend Class ITolerance1 : Inherits Tolerance : End Class
Friend Class ITolerance2 : Inherits Tolerance : End Class
Friend Class ITolerance3 : Inherits Tolerance : End Class
Friend Class ITolerance4 : Inherits Tolerance : End Class
Friend Class ITolerance5 : Inherits Tolerance : End Class
Friend Class ITolerance6 : Inherits Tolerance : End Class
Friend Class ITolerance7 : Inherits Tolerance : End Class
Friend Class ITolerance8 : Inherits Tolerance : End Class
Friend Class ITolerance9 : Inherits Tolerance : End Class
Friend Class ITolerance10 : Inherits Tolerance : End Class
Friend Class ITolerance11 : Inherits Tolerance : End Class
Friend Class ITolerance12 : Inherits Tolerance : End Class
Friend Class ITolerance13 : Inherits Tolerance : End Class
Friend Class ITolerance14 : Inherits Tolerance : End Class
Friend Class ITolerance15 : Inherits Tolerance : End Class
Friend Class ITolerance16 : Inherits Tolerance : End Class
Friend Class ITolerance17 : Inherits Tolerance : End Class
Friend Class ITolerance18 : Inherits Tolerance : End Class
Friend Class ITolerance19 : Inherits Tolerance : End Class
Friend Class ITolerance20 : Inherits Tolerance : End Class
