''' <summary>
''' Copies the latest reported machine state from a TrackMTRemote into the dialog's text boxes for
''' display.
''' </summary>
Public Class DlgMTInfo


    Overloads Sub UpdateInfo(ByVal mt As TrackMTRemote)
        txtMachine.Text = mt.LastMachineDesc
        txtBlock.Text = mt.LastBlock.ToString()
        ' All three coordinates share one box, formatted like "1.5 / 2 / 0".
        txtPos.Text = String.Format("{0} / {1} / {2}", mt.LastX, mt.LastY, mt.LastZ)
        txtFeedcmd.Text = mt.LastCommandFeed.ToString()
        txtFeedact.Text = mt.LastActualFeed.ToString()
        txtProg.Text = mt.LastProgName
        txtCode.Text = mt.LastBlockCode
    End Sub
End Class
