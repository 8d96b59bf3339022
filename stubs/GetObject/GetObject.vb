' Stands in for Visual Basic's GetObject(, class) where Windows would answer: with no path it
' looks for a running object, and raises run-time error 429 when none is found, as on Windows
' (the run-time library here has no table of running objects and raises error 5 instead).
' Compiled into the program that calls GetObject, so the call stays as it is written.
Module RunningObjects

    Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
        Try
            Return Interaction.GetObject(PathName, [Class])
        Catch When PathName Is Nothing
            Err.Raise(429, , "ActiveX component can't create object")
            Return Nothing
        End Try
    End Function

End Module
