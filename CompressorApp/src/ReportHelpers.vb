Partial Module ReportHelpers

    ''' <summary>
    ''' Returns 0 for null, empty or unparseable text. Parsing follows the current culture's number
    ''' format.
    ''' </summary>
    Public Function ParseFloatOrZero(ByVal tstring As String) As Single

        Dim i As Single
        If Not Single.TryParse(tstring, i) Then i = 0
        Return i
    End Function
    Public Function ShortenPath(ByVal Pathname As String, ByVal maxlength As Long) As String

        Dim tarr() As String
        Dim tstring As String
        Dim n As Integer

        If (Len(Pathname) <= maxlength) Then
            ShortenPath = Pathname
            Exit Function
        End If

        tstring = Pathname
        tarr = Split(Pathname, "\", -1)
        ' Replaces the middle segments with "..." one at a time, from left to right, and keeps the
        ' first and last segments. For example, "C:\a\b\c.txt" can become "C:\...\b\c.txt". If the
        ' path has fewer than three segments, the loop never runs and the path is returned whole.
        ' The result can still exceed maxlength.
        For n = 1 To UBound(tarr) - 1
            tarr(n) = "..."
            tstring = Join(tarr, "\")
            If (Len(tstring) <= maxlength) Then Exit For
        Next n
        ShortenPath = tstring

    End Function
    Public Function GetPathPart(ByVal folder As String, Optional ByVal basename As Boolean = False) As String

        ' True returns the containing directory with a trailing backslash. False returns only the
        ' file name.
        If (basename = True) Then
            Dim addinfo As System.IO.FileInfo = New System.IO.FileInfo(folder)
            GetPathPart = addinfo.DirectoryName & "\"
        Else
            GetPathPart = System.IO.Path.GetFileName(folder)
        End If

    End Function
    Public Sub SetDoubleBuffered(ByVal dgv As System.Windows.Forms.DataGridView, ByVal setting As Boolean)

        Dim dgvType As Type = dgv.[GetType]()
        ' DoubleBuffered is protected, so it can only be reached through reflection with
        ' NonPublic.
        Dim pi As System.Reflection.PropertyInfo = dgvType.GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
        pi.SetValue(dgv, setting, Nothing)
    End Sub
End Module
