Public Class EmbeddedAssemblyLoader
    Private Shared _assemblies As Dictionary(Of String, Reflection.Assembly) = Nothing

    ''' <summary>
    ''' Loads an embedded DLL in memory first, falling back to a copy in the temp folder; both paths
    ''' register it by full name.
    ''' </summary>
    Public Shared Sub LoadEmbeddedAssembly(ByVal resourceFullname As String, ByVal fileName As String)

        'Must be referred in AssemblyResolve event (the earliest event related to assembly resolve)
        If _assemblies Is Nothing Then _assemblies = New Dictionary(Of String, Reflection.Assembly)

        'Read DLL resource
        Dim assemblyBytes As Byte() = Nothing
        Dim loadedAssembly As Reflection.Assembly = Nothing
        Using stream As System.IO.Stream = Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(resourceFullname)
            If stream Is Nothing Then Throw New Exception(resourceFullname & " is not found in Embedded Resources.")
            ' The resource stream must exist; a missing name throws before anything is registered.
            assemblyBytes = New Byte(stream.Length - 1) {}

            stream.Read(assemblyBytes, 0, CInt(stream.Length))
            Try
                ' Any load failure is swallowed here so the temp file route is tried instead.
                loadedAssembly = Reflection.Assembly.Load(assemblyBytes) 'Try to load this as in-memory assembly.
                _assemblies.Add(loadedAssembly.FullName, loadedAssembly)
                Return
            Catch ex As Exception
            End Try
        End Using

        'If I'm here, this mean cannot load as in-memory assembly

        Dim FileOK As Boolean = False
        Dim FileDoubleCheck As String = ""

        'Check if the solid file exist
        Using SHA1 = New System.Security.Cryptography.SHA1CryptoServiceProvider()
            ' SHA1 gives 20 bytes, so the dash-free hex string is 40 characters; it decides
            ' whether the temp copy can be reused.
            Dim Resource_Hash As String = BitConverter.ToString(SHA1.ComputeHash(assemblyBytes)).Replace("-", String.Empty)
            FileDoubleCheck = System.IO.Path.GetTempPath & fileName
            If IO.File.Exists(FileDoubleCheck) Then
                Dim bytesCheck As Byte() = IO.File.ReadAllBytes(FileDoubleCheck)
                Dim Solid_Hash As String = BitConverter.ToString(SHA1.ComputeHash(bytesCheck)).Replace("-", String.Empty)
                If Resource_Hash = Solid_Hash Then
                    'Exactly the same file
                    FileOK = True
                Else
                    'Not the same file
                    FileOK = False
                End If
            Else
                FileOK = False
            End If
        End Using

        ' A missing or differing temp copy is overwritten with the embedded bytes.
        If FileOK = False Then
            IO.File.WriteAllBytes(FileDoubleCheck, assemblyBytes)
        End If

        loadedAssembly = [Reflection].Assembly.LoadFile(FileDoubleCheck)
        _assemblies.Add(loadedAssembly.FullName, loadedAssembly)
    End Sub

    ''' <summary>
    ''' Looks up by assembly full name; returns Nothing when nothing is loaded or the name is
    ''' unknown.
    ''' </summary>
    Public Shared Function FindLoadedAssembly(ByVal strAN As String) As Reflection.Assembly
        If _assemblies Is Nothing OrElse _assemblies.Count = 0 Then
            'The Assembly Resolve event is the earliest event in any assembly load.
            'LoadEmbeddedAssembly must be called as early as possible in the AssemblyResolve event.
            Return Nothing
        Else
            If _assemblies.ContainsKey(strAN) Then
                Return _assemblies.Item(strAN)
            Else
                Return Nothing
            End If
        End If
    End Function
End Class
