''' <summary>
''' Settings of the machine code export (CNCExport.ExportConfig) and of the CNC plug-in.
''' </summary>
Public Class DlgExportPlugin
    Inherits System.Windows.Forms.Form

    Private oStp As StpData

    Public Sub Initialize(ByVal stp As StpData)
        oStp = stp
    End Sub
End Class
