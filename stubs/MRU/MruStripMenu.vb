' Stand-in for the most-recently-used menu helper (MRU.MruStripMenu), a library that is not in the
' tree. The program only declares a field of this type, so the class is empty. See README.md.
Namespace MRU
    Public Class MruStripMenu
    End Class
End Namespace
