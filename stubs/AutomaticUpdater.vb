' Stand-in for the third-party wyDay AutomaticUpdater control (not served by any registry).
' It keeps only what the program's code uses and checks for no update.
Namespace wyDay.Controls
Public Class AutomaticUpdater
    Inherits System.Windows.Forms.Control
End Class
End Namespace
