' The PidSets window of each controller slot: one form class a slot, so that each slot has its own
' default instance (IPidSets1 ... IPidSets20, My.Forms.IPidSetsn).

Friend Class IPidSets1 : Inherits PidSets : End Class
Friend Class IPidSets2 : Inherits PidSets : End Class
Friend Class IPidSets3 : Inherits PidSets : End Class
Friend Class IPidSets4 : Inherits PidSets : End Class
Friend Class IPidSets5 : Inherits PidSets : End Class
Friend Class IPidSets6 : Inherits PidSets : End Class
Friend Class IPidSets7 : Inherits PidSets : End Class
Friend Class IPidSets8 : Inherits PidSets : End Class
Friend Class IPidSets9 : Inherits PidSets : End Class
Friend Class IPidSets10 : Inherits PidSets : End Class
Friend Class IPidSets11 : Inherits PidSets : End Class
Friend Class IPidSets12 : Inherits PidSets : End Class
Friend Class IPidSets13 : Inherits PidSets : End Class
Friend Class IPidSets14 : Inherits PidSets : End Class
Friend Class IPidSets15 : Inherits PidSets : End Class
Friend Class IPidSets16 : Inherits PidSets : End Class
Friend Class IPidSets17 : Inherits PidSets : End Class
Friend Class IPidSets18 : Inherits PidSets : End Class
Friend Class IPidSets19 : Inherits PidSets : End Class
Friend Class IPidSets20 : Inherits PidSets : End Class
