Partial Module ReportHelpers
    Public Structure LabelPair
        Dim Key As String
        Dim Value As String
    End Structure
    Public Structure ReportLayout
        Dim Margin As Single
        Dim Padding As Single
        Dim Spacing As Single
        Dim Labels() As LabelPair
        Dim Title As String
        Dim Header As String
        Dim Footer As String
        Dim Prefix As String
        Dim Suffix As String
        Dim Caption As String
    End Structure
    ''' <summary>
    ''' Assigning a PointBlock copies the array references, so both copies share Values and Cells.
    ''' Both arrays are Nothing until dimensioned.
    ''' </summary>
    Public Structure PointBlock
        Dim X As Single
        Dim Y As Single
        Dim Values() As Single
        Dim Cells(,) As Object
    End Structure
End Module
