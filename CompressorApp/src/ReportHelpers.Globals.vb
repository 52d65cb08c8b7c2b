Partial Module ReportHelpers
    Public Const MaxUnits As Integer = 10
    ''' <summary>
    ''' VB declares the upper bound, so these arrays hold MaxUnits + 1 = 11 entries, indexed 0 to
    ''' 10.
    ''' </summary>
    Public Controls(MaxUnits) As eRCM_Kernel.eRCM_KernelControl
    Public UnitCalculated(MaxUnits) As Boolean
    Public DataChanged As Boolean
    Public ReportPath As String
    Public ProjectPath As String
    Public LoadingFile As Boolean
    Public Layout As ReportLayout
    ''' <summary>
    ''' Holds 10001 entries, indexed 0 to 10000.
    ''' </summary>
    Public Points(10000) As PointBlock
    Public PointCount As Integer
    Public UnitFileCount As Integer
    Public SpecifiedFlow As Single
    Public CalculationMethod As Integer
End Module
