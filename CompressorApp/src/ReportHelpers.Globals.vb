Partial Module ReportHelpers
    'Parent Screen Settings
    Public Const MaxSheets As Integer = 10
    ''' <summary>
    ''' VB declares the upper bound, so these arrays hold MaxSheets + 1 = 11 entries, indexed 0 to
    ''' 10.
    ''' </summary>
    Public Controls(CompressorApp.ReportHelpers.MaxSheets) As eRCM_Kernel.eRCM_KernelControl
    Public PageDirty(CompressorApp.ReportHelpers.MaxSheets) As Boolean
    Public IsPrinting As Boolean
    Public ReportPath As String
    Public OutputDirectory As String
    Public IsLoaded As Boolean
    Public Layout As ReportLayout
    ''' <summary>
    ''' Holds 10001 entries, indexed 0 to 10000.
    ''' </summary>
    Public Points(10000) As PointBlock
    Public CurrentPage As Integer
    Public PageCount As Integer
    Public Scale As Single
    Public SelectedIndex As Integer
End Module
