Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpenLegacy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuImportHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRecentFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecentFile1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecentFile2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecentFile3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecentFile4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecentFile5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecentFile6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecentFile7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecentFile8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecentFile9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecentPlaces As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPlaces1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPlaces2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPlaces3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPlaces4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPlaces5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPlaces6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPlaces7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPlaces8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPlaces9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMaxFlow As System.Windows.Forms.ToolStripMenuItem
End Class
