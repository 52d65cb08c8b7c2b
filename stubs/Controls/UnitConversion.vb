' Stand-in for the UnitConversion control library, which cannot be had here: a unit picker with a
' value box that converts for real between the units the program uses. The designer properties
' that only styled the original control are kept as plain properties.
Imports System.Globalization

Namespace UnitConversion

    Public Enum UnitTypeEnum
        TypePressure
        TypeAbsPressure
        TypeTemperature
        TypeFlowRate
        TypePower
        TypeFuelRate
        TypeDistance
    End Enum

    Public Class UnitConvert
        Inherits UserControl

        Public Event UnitsChanged(ByVal sender As Object)

        Private ReadOnly _units As New ComboBox
        Private ReadOnly _value As New TextBox
        Private _type As UnitTypeEnum
        Private _displayUnit As String = ""
        Private _displayValue As Single

        Public Property ReturnUnit As String = ""
        Public Property PreviousUnit As String = ""
        Public Property Min As Single = -99999
        Public Property Max As Single = 99999
        Public Property FormatNumber As String = "######0.0"
        Public Property AtmPressure As Single = 14.696!
        Public Property ActualText As String
        Public Property AutoAdjustMinMax As Boolean
        Public Property BasePressurePSIA As Single
        Public Property BaseTemperatureR As Single
        Public Property BaseZ As Single
        Public Property ControlFont As Font
        Public Property Density_g_cm3 As Single
        Public Property HideRightSide As Boolean
        Public Property HideSlider As Boolean
        Public Property HideTooltipOnTextbox As Boolean
        Public Property LockedUnitBackColor As Color
        Public Property LockText As Boolean
        Public Property LockUnits As Boolean
        Public Property MoleWeight As Single
        Public Property Redraw As Boolean
        Public Property ScrollBarLargeChange As Short
        Public Property ScrollBarMax As Integer
        Public Property ScrollBarMin As Integer
        Public Property ScrollBarSmallChange As Integer
        Public Property SpecificGravity As Single
        Public Property SuppressMsgs As Boolean
        Public Property TextBackColor As Color
        Public Property TextBoxBorderStyle As BorderStyle
        Public Property TextForeColor As Color
        Public Property TurnsPerInch As Single
        Public Property UnitsForeColor As Color

        Public Sub New()
            _units.DropDownStyle = ComboBoxStyle.DropDownList
            _units.Dock = DockStyle.Right
            _value.Dock = DockStyle.Fill
            Controls.Add(_value)
            Controls.Add(_units)
            AddHandler _units.SelectedIndexChanged, AddressOf OnUnitPicked
            AddHandler _value.Validated, Sub() DisplayValue = ParseValue(_value.Text)
        End Sub

        Public Property DisplayUnitType As UnitTypeEnum
            Get
                Return _type
            End Get
            Set(ByVal value As UnitTypeEnum)
                _type = value
                _units.Items.Clear()
                _units.Items.AddRange(UnitsOf(value))
            End Set
        End Property

        Public Property DisplayUnit As String
            Get
                Return _displayUnit
            End Get
            Set(ByVal value As String)
                ' A set in code converts the shown value but raises no UnitsChanged; only the
                ' user's pick in the list does. Names match as Convert compares them.
                Dim index As Integer = -1
                For i As Integer = 0 To _units.Items.Count - 1
                    If Normalize(CStr(_units.Items(i))) = Normalize(value) Then index = i
                Next
                If index < 0 Then
                    _displayUnit = value
                Else
                    ChangeUnit(CStr(_units.Items(index)))
                    _units.SelectedIndex = index
                End If
            End Set
        End Property

        Public Property ShowOnlyUnits As Boolean
            Get
                Return Not _value.Visible
            End Get
            Set(ByVal value As Boolean)
                _value.Visible = Not value
                _units.Dock = If(value, DockStyle.Fill, DockStyle.Right)
            End Set
        End Property

        Public Property TextBoxWidth As Integer
            Get
                Return _value.Width
            End Get
            Set(ByVal value As Integer)
                _units.Width = Math.Max(40, Width - value)
            End Set
        End Property

        Public Property UnitsBackColor As Color
            Get
                Return _units.BackColor
            End Get
            Set(ByVal value As Color)
                _units.BackColor = value
            End Set
        End Property

        ''' <summary>The value in the display unit, as the box shows it.</summary>
        Public Property DisplayValue As Single
            Get
                Return _displayValue
            End Get
            Set(ByVal value As Single)
                _displayValue = value
                _value.Text = Format(value, FormatNumber)
            End Set
        End Property

        ''' <summary>The value in the return unit, held between Min and Max.</summary>
        Public Property ReturnValue As Single
            Get
                Return Math.Max(Min, Math.Min(Max, Convert(DisplayValue, _type, DisplayUnit, ReturnUnit)))
            End Get
            Set(ByVal value As Single)
                DisplayValue = Convert(value, _type, ReturnUnit, DisplayUnit)
            End Set
        End Property

        Public Sub QuickSet(ByVal value As Single, ByVal unitType As UnitTypeEnum, ByVal displayUnitName As String, ByVal returnUnitName As String, ByVal numberFormat As String, ByVal unitsColor As Color)
            DisplayUnitType = unitType
            ReturnUnit = returnUnitName
            DisplayUnit = displayUnitName
            FormatNumber = numberFormat
            UnitsBackColor = unitsColor
            ReturnValue = value
        End Sub

        Private Sub OnUnitPicked(ByVal sender As Object, ByVal e As EventArgs)
            Dim picked As String = CStr(_units.SelectedItem)
            If picked = _displayUnit Then Return
            ChangeUnit(picked)
            RaiseEvent UnitsChanged(Me)
        End Sub

        Private Sub ChangeUnit(ByVal picked As String)
            If picked = _displayUnit Then Return
            Dim shown As Single = ParseValue(_value.Text)
            PreviousUnit = _displayUnit
            _displayUnit = picked
            If PreviousUnit <> "" Then DisplayValue = Convert(shown, _type, PreviousUnit, picked)
        End Sub

        Private Shared Function ParseValue(ByVal text As String) As Single
            Dim value As Single
            Single.TryParse(text, value)
            Return value
        End Function

        Private Shared Function UnitsOf(ByVal unitType As UnitTypeEnum) As Object()
            Select Case unitType
                Case UnitTypeEnum.TypePressure
                    Return New Object() {"psiG", "psiA", "kPa", "bar"}
                Case UnitTypeEnum.TypeAbsPressure
                    Return New Object() {"psiA", "kPa", "bar"}
                Case UnitTypeEnum.TypeTemperature
                    Return New Object() {"deg F", "deg C", "K", "R"}
                Case UnitTypeEnum.TypeFlowRate
                    Return New Object() {"MMscfd", "E3m3/d"}
                Case UnitTypeEnum.TypePower
                    Return New Object() {"HP", "kW"}
                Case UnitTypeEnum.TypeFuelRate
                    Return New Object() {"SCF/HR", "MSCF/HR", "m3/hr"}
            End Select
            Return New Object() {"in", "mm"}
        End Function

        ''' <summary>
        ''' Converts a value between two units of a kind. Names compare without case, spaces, "deg"
        ''' or "°". kPa and bar are absolute; psiG is gauge against AtmPressure.
        ''' </summary>
        Public Function Convert(ByVal value As Single, ByVal unitType As UnitTypeEnum, ByVal fromUnit As String, ByVal toUnit As String) As Single
            Dim source As String = Normalize(fromUnit), target As String = Normalize(toUnit)
            If source = target Then Return value
            If unitType = UnitTypeEnum.TypeTemperature Then
                Return CSng(FromRankine(ToRankine(value, source), target))
            End If
            Return CSng(value * Factor(source) / Factor(target) + Offset(source) / Factor(target) - Offset(target) / Factor(target))
        End Function

        Private Shared Function Normalize(ByVal unit As String) As String
            Return (If(unit, "")).ToLowerInvariant().Replace("deg", "").Replace("°", "").Replace(" ", "").Replace("³", "3")
        End Function

        ''' <summary>How many base units (psiA, scf/hr, HP, in) one unit is.</summary>
        Private Shared Function Factor(ByVal unit As String) As Double
            Select Case unit
                Case "psig", "psia" : Return 1
                Case "kpa" : Return 1 / 6.894757
                Case "bar" : Return 14.503774
                Case "mmscfd" : Return 1000000.0 / 24
                Case "e3m3/d" : Return 35314.67 / 24
                Case "scf/hr" : Return 1
                Case "mscf/hr" : Return 1000
                Case "m3/hr" : Return 35.31467
                Case "hp" : Return 1
                Case "kw" : Return 1 / 0.7456999
                Case "mm" : Return 1 / 25.4
            End Select
            Return 1
        End Function

        Private Function Offset(ByVal unit As String) As Double
            Return If(unit = "psig", AtmPressure, 0)
        End Function

        Private Shared Function ToRankine(ByVal value As Double, ByVal unit As String) As Double
            Select Case unit
                Case "c" : Return (value + 273.15) * 1.8
                Case "k" : Return value * 1.8
                Case "r" : Return value
            End Select
            Return value + 459.67
        End Function

        Private Shared Function FromRankine(ByVal value As Double, ByVal unit As String) As Double
            Select Case unit
                Case "c" : Return value / 1.8 - 273.15
                Case "k" : Return value / 1.8
                Case "r" : Return value
            End Select
            Return value - 459.67
        End Function

    End Class

End Namespace
