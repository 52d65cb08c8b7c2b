<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StationConfigForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StationConfigForm))
        Me.Grid1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdContinue = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.UnitConvertBaseTemp = New UnitConversion.UnitConvert()
        Me.UnitConvertBasePress = New UnitConversion.UnitConvert()
        Me.UnitConvertAtmPress = New UnitConversion.UnitConvert()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grid1
        '
        Me.Grid1.AllowDrop = True
        Me.Grid1.AllowUserToAddRows = False
        Me.Grid1.AllowUserToDeleteRows = False
        Me.Grid1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.Grid1.ColumnHeadersHeight = 21
        Me.Grid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Grid1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid1.DefaultCellStyle = DataGridViewCellStyle2
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Grid1.EnableHeadersVisualStyles = False
        Me.Grid1.Location = New System.Drawing.Point(0, 104)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.RowHeadersVisible = False
        Me.Grid1.RowTemplate.Height = 21
        Me.Grid1.Size = New System.Drawing.Size(572, 225)
        Me.Grid1.TabIndex = 0
        '
        'Column1
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.PeachPuff
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column1.HeaderText = "Model #"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column2
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column2.HeaderText = "Model Name"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column3.HeaderText = ""
        Me.Column3.Name = "Column3"
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column3.Text = "…"
        Me.Column3.UseColumnTextForButtonValue = True
        '
        'Column4
        '
        Me.Column4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column4.HeaderText = "eRCM Viewer File"
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(209, 19)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Base Temperature for Flow Calculations:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(209, 19)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Base Pressure for Flow Calculations:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(209, 19)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Atmospheric Pressure:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdContinue
        '
        Me.cmdContinue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdContinue.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdContinue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdContinue.Location = New System.Drawing.Point(424, 18)
        Me.cmdContinue.Name = "cmdContinue"
        Me.cmdContinue.Size = New System.Drawing.Size(119, 66)
        Me.cmdContinue.TabIndex = 18
        Me.cmdContinue.Text = "Continue"
        Me.cmdContinue.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'UnitConvertBaseTemp
        '
        Me.UnitConvertBaseTemp.ActualText = "0.0"
        Me.UnitConvertBaseTemp.AtmPressure = 14.696!
        Me.UnitConvertBaseTemp.BackColor = System.Drawing.Color.Transparent
        Me.UnitConvertBaseTemp.BasePressurePSIA = 14.696!
        Me.UnitConvertBaseTemp.BaseTemperatureR = 519.67!
        Me.UnitConvertBaseTemp.BaseZ = 0.9971!
        Me.UnitConvertBaseTemp.ControlFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitConvertBaseTemp.Density_g_cm3 = 1.0!
        Me.UnitConvertBaseTemp.DisplayUnit = "ft³/hr"
        Me.UnitConvertBaseTemp.DisplayUnitType = UnitConversion.UnitTypeEnum.TypeFlowRate
        Me.UnitConvertBaseTemp.DisplayValue = 0.0!
        Me.UnitConvertBaseTemp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitConvertBaseTemp.FormatNumber = "######0.0"
        Me.UnitConvertBaseTemp.HideRightSide = False
        Me.UnitConvertBaseTemp.HideSlider = False
        Me.UnitConvertBaseTemp.HideTooltipOnTextbox = False
        Me.UnitConvertBaseTemp.Location = New System.Drawing.Point(217, 69)
        Me.UnitConvertBaseTemp.LockedUnitBackColor = System.Drawing.Color.LightGray
        Me.UnitConvertBaseTemp.LockText = False
        Me.UnitConvertBaseTemp.LockUnits = False
        Me.UnitConvertBaseTemp.Margin = New System.Windows.Forms.Padding(0)
        Me.UnitConvertBaseTemp.Max = 99999.0!
        Me.UnitConvertBaseTemp.Min = -99999.0!
        Me.UnitConvertBaseTemp.MoleWeight = 16.94745!
        Me.UnitConvertBaseTemp.Name = "UnitConvertBaseTemp"
        Me.UnitConvertBaseTemp.Redraw = True
        Me.UnitConvertBaseTemp.ReturnUnit = "MMscfd"
        Me.UnitConvertBaseTemp.ReturnValue = 0.0!
        Me.UnitConvertBaseTemp.ScrollBarLargeChange = CType(100, Short)
        Me.UnitConvertBaseTemp.ScrollBarMax = 10099
        Me.UnitConvertBaseTemp.ScrollBarMin = 0
        Me.UnitConvertBaseTemp.ScrollBarSmallChange = 10
        Me.UnitConvertBaseTemp.ShowOnlyUnits = False
        Me.UnitConvertBaseTemp.Size = New System.Drawing.Size(156, 21)
        Me.UnitConvertBaseTemp.SpecificGravity = 0.585!
        Me.UnitConvertBaseTemp.SuppressMsgs = True
        Me.UnitConvertBaseTemp.TabIndex = 21
        Me.UnitConvertBaseTemp.TextBackColor = System.Drawing.Color.White
        Me.UnitConvertBaseTemp.TextBoxBorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UnitConvertBaseTemp.TextBoxWidth = 78
        Me.UnitConvertBaseTemp.TextForeColor = System.Drawing.Color.Black
        Me.UnitConvertBaseTemp.TurnsPerInch = 8.0!
        Me.UnitConvertBaseTemp.UnitsBackColor = System.Drawing.Color.PeachPuff
        Me.UnitConvertBaseTemp.UnitsForeColor = System.Drawing.Color.Black
        '
        'UnitConvertBasePress
        '
        Me.UnitConvertBasePress.ActualText = "0.0"
        Me.UnitConvertBasePress.AtmPressure = 14.696!
        Me.UnitConvertBasePress.BackColor = System.Drawing.Color.Transparent
        Me.UnitConvertBasePress.BasePressurePSIA = 14.696!
        Me.UnitConvertBasePress.BaseTemperatureR = 519.67!
        Me.UnitConvertBasePress.BaseZ = 0.9971!
        Me.UnitConvertBasePress.ControlFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitConvertBasePress.Density_g_cm3 = 1.0!
        Me.UnitConvertBasePress.DisplayUnit = "ft³/hr"
        Me.UnitConvertBasePress.DisplayUnitType = UnitConversion.UnitTypeEnum.TypeFlowRate
        Me.UnitConvertBasePress.DisplayValue = 0.0!
        Me.UnitConvertBasePress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitConvertBasePress.FormatNumber = "######0.0"
        Me.UnitConvertBasePress.HideRightSide = False
        Me.UnitConvertBasePress.HideSlider = False
        Me.UnitConvertBasePress.HideTooltipOnTextbox = False
        Me.UnitConvertBasePress.Location = New System.Drawing.Point(217, 43)
        Me.UnitConvertBasePress.LockedUnitBackColor = System.Drawing.Color.LightGray
        Me.UnitConvertBasePress.LockText = False
        Me.UnitConvertBasePress.LockUnits = False
        Me.UnitConvertBasePress.Margin = New System.Windows.Forms.Padding(0)
        Me.UnitConvertBasePress.Max = 99999.0!
        Me.UnitConvertBasePress.Min = -99999.0!
        Me.UnitConvertBasePress.MoleWeight = 16.94745!
        Me.UnitConvertBasePress.Name = "UnitConvertBasePress"
        Me.UnitConvertBasePress.Redraw = True
        Me.UnitConvertBasePress.ReturnUnit = "MMscfd"
        Me.UnitConvertBasePress.ReturnValue = 0.0!
        Me.UnitConvertBasePress.ScrollBarLargeChange = CType(100, Short)
        Me.UnitConvertBasePress.ScrollBarMax = 10099
        Me.UnitConvertBasePress.ScrollBarMin = 0
        Me.UnitConvertBasePress.ScrollBarSmallChange = 10
        Me.UnitConvertBasePress.ShowOnlyUnits = False
        Me.UnitConvertBasePress.Size = New System.Drawing.Size(156, 21)
        Me.UnitConvertBasePress.SpecificGravity = 0.585!
        Me.UnitConvertBasePress.SuppressMsgs = True
        Me.UnitConvertBasePress.TabIndex = 20
        Me.UnitConvertBasePress.TextBackColor = System.Drawing.Color.White
        Me.UnitConvertBasePress.TextBoxBorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UnitConvertBasePress.TextBoxWidth = 78
        Me.UnitConvertBasePress.TextForeColor = System.Drawing.Color.Black
        Me.UnitConvertBasePress.TurnsPerInch = 8.0!
        Me.UnitConvertBasePress.UnitsBackColor = System.Drawing.Color.PeachPuff
        Me.UnitConvertBasePress.UnitsForeColor = System.Drawing.Color.Black
        '
        'UnitConvertAtmPress
        '
        Me.UnitConvertAtmPress.ActualText = "0.0"
        Me.UnitConvertAtmPress.AtmPressure = 14.696!
        Me.UnitConvertAtmPress.BackColor = System.Drawing.Color.Transparent
        Me.UnitConvertAtmPress.BasePressurePSIA = 14.696!
        Me.UnitConvertAtmPress.BaseTemperatureR = 519.67!
        Me.UnitConvertAtmPress.BaseZ = 0.9971!
        Me.UnitConvertAtmPress.ControlFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitConvertAtmPress.Density_g_cm3 = 1.0!
        Me.UnitConvertAtmPress.DisplayUnit = "ft³/hr"
        Me.UnitConvertAtmPress.DisplayUnitType = UnitConversion.UnitTypeEnum.TypeFlowRate
        Me.UnitConvertAtmPress.DisplayValue = 0.0!
        Me.UnitConvertAtmPress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitConvertAtmPress.FormatNumber = "######0.0"
        Me.UnitConvertAtmPress.HideRightSide = False
        Me.UnitConvertAtmPress.HideSlider = False
        Me.UnitConvertAtmPress.HideTooltipOnTextbox = False
        Me.UnitConvertAtmPress.Location = New System.Drawing.Point(217, 17)
        Me.UnitConvertAtmPress.LockedUnitBackColor = System.Drawing.Color.LightGray
        Me.UnitConvertAtmPress.LockText = False
        Me.UnitConvertAtmPress.LockUnits = False
        Me.UnitConvertAtmPress.Margin = New System.Windows.Forms.Padding(0)
        Me.UnitConvertAtmPress.Max = 99999.0!
        Me.UnitConvertAtmPress.Min = -99999.0!
        Me.UnitConvertAtmPress.MoleWeight = 16.94745!
        Me.UnitConvertAtmPress.Name = "UnitConvertAtmPress"
        Me.UnitConvertAtmPress.Redraw = True
        Me.UnitConvertAtmPress.ReturnUnit = "MMscfd"
        Me.UnitConvertAtmPress.ReturnValue = 0.0!
        Me.UnitConvertAtmPress.ScrollBarLargeChange = CType(100, Short)
        Me.UnitConvertAtmPress.ScrollBarMax = 10099
        Me.UnitConvertAtmPress.ScrollBarMin = 0
        Me.UnitConvertAtmPress.ScrollBarSmallChange = 10
        Me.UnitConvertAtmPress.ShowOnlyUnits = False
        Me.UnitConvertAtmPress.Size = New System.Drawing.Size(156, 21)
        Me.UnitConvertAtmPress.SpecificGravity = 0.585!
        Me.UnitConvertAtmPress.SuppressMsgs = True
        Me.UnitConvertAtmPress.TabIndex = 19
        Me.UnitConvertAtmPress.TextBackColor = System.Drawing.Color.White
        Me.UnitConvertAtmPress.TextBoxBorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UnitConvertAtmPress.TextBoxWidth = 78
        Me.UnitConvertAtmPress.TextForeColor = System.Drawing.Color.Black
        Me.UnitConvertAtmPress.TurnsPerInch = 8.0!
        Me.UnitConvertAtmPress.UnitsBackColor = System.Drawing.Color.PeachPuff
        Me.UnitConvertAtmPress.UnitsForeColor = System.Drawing.Color.Black
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.UnitConvertBasePress)
        Me.GroupBox1.Controls.Add(Me.UnitConvertBaseTemp)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.UnitConvertAtmPress)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(4, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(379, 97)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Common Base Conditions:"
        '
        'frmStationConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(572, 329)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdContinue)
        Me.Controls.Add(Me.Grid1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(2000, 367)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(538, 367)
        Me.Name = "frmStationConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Station Configuration"
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Grid1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdContinue As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents UnitConvertAtmPress As UnitConversion.UnitConvert
    Friend WithEvents UnitConvertBasePress As UnitConversion.UnitConvert
    Friend WithEvents UnitConvertBaseTemp As UnitConversion.UnitConvert
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
