' The off-line profile editor: a ProfileEditor of its own, captioned "Profile Editor Main", which
' the editor takes as the off-line mode (File > Off-Line Profile Editor).
Friend Class ProfileEditorMain : Inherits ProfileEditor : End Class
