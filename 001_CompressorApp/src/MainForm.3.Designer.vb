Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuSpecFlow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMaxAllowedLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnueRCMViewer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLegalInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCompressorResources As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Grid1 As System.Windows.Forms.DataGridView
    Friend WithEvents cmdMakeReports As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents AutomaticUpdater1 As wyDay.Controls.AutomaticUpdater
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuConfigStation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents UnitConvertFuelRate As UnitConversion.UnitConvert
    Friend WithEvents UnitConvertFlow As UnitConversion.UnitConvert
    Friend WithEvents UnitConvertLoad As UnitConversion.UnitConvert
    Friend WithEvents UnitConvertTemperature As UnitConversion.UnitConvert
    Friend WithEvents UnitConvertPressure As UnitConversion.UnitConvert
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRemoveRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuClearTAble As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuInsertRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRemoveEmptyRows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCaptureWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As AutoRefreshLabel
    Friend WithEvents Label6 As AutoRefreshLabel
    Friend WithEvents Label4 As AutoRefreshLabel
    Friend WithEvents Label2 As AutoRefreshLabel
    Friend WithEvents Label5 As AutoRefreshLabel
    Friend WithEvents Label7 As AutoRefreshLabel
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
