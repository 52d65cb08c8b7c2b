Partial Module ReportHelpers
    Public Structure LabelPair
        Dim FileName As String
        Dim ModelName As String
    End Structure
    Public Structure ReportLayout
        Dim AtmPressure As Single
        Dim BasePressure As Single
        Dim BaseTemperature As Single
        Dim Units() As LabelPair
        Dim PressureUnit As String
        Dim TemperatureUnit As String
        Dim FlowUnit As String
        Dim PowerUnit As String
        Dim FuelRateUnit As String
        Dim AbsPressureUnit As String
    End Structure
    ''' <summary>
    ''' Assigning a PointBlock copies the array references, so both copies share SuctionTemperature
    ''' and Results. Both arrays are Nothing until dimensioned.
    ''' </summary>
    Public Structure PointBlock
        Dim SuctionPressure As Single
        Dim DischargePressure As Single
        Dim SuctionTemperature() As Single
        Dim Results(,) As Object
    End Structure
End Module
