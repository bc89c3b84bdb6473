Partial Class frmLadder
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuHideCellPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHideCellCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSimWD As System.Windows.Forms.ToolStripMenuItem
End Class
