' Stand-in for COM's GetObject(, ProgId), which Mono's Microsoft.VisualBasic can't do: it attaches
' when the program that serves the ProgId has entered itself as running (a file named after the
' ProgId in the temp folder holds its process id, as the running object table would), and then
' makes the class of that ProgId. With a path it hands on to
' Interaction.GetObject.
Public Module StandInGetObject
    Public Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
        If PathName <> "" OrElse [Class] = "" Then Return Interaction.GetObject(PathName, [Class])
        If Not IsRunning([Class]) Then Throw New Exception("Cannot create ActiveX component.")
        ' The stand-in's own classes first: CreateObject looks in the program's folder, which Mono
        ' misses when a program was started by a path with backslashes.
        For Each t As Type In GetType(StandInGetObject).Assembly.GetTypes()
            Dim id = CType(Attribute.GetCustomAttribute(t, GetType(Runtime.InteropServices.ProgIdAttribute)), Runtime.InteropServices.ProgIdAttribute)
            If id IsNot Nothing AndAlso String.Equals(id.Value, [Class], StringComparison.OrdinalIgnoreCase) Then Return Activator.CreateInstance(t)
        Next
        Return Interaction.CreateObject([Class])
    End Function

    Public Function RunningFile(ByVal progId As String) As String
        Return IO.Path.Combine(IO.Path.GetTempPath(), progId.ToLower() & ".running")
    End Function

    Public Function IsRunning(ByVal progId As String) As Boolean
        Try
            Return Not Diagnostics.Process.GetProcessById(CInt(IO.File.ReadAllText(RunningFile(progId)))).HasExited
        Catch
            Return False
        End Try
    End Function
End Module
