' Stand-in for Visual Basic's GetObject, compiled in only where the program is not built on
' Windows: Mono's run-time has no COM, so its GetObject cannot find a running PlanePlotter.
' The call is handed on to CreateObject, which makes the program's class whose ProgId fits.
Public Module GetObjectStandIn

    Public Function GetObject(Optional PathName As String = Nothing, Optional [Class] As String = Nothing) As Object
        Return CreateObject([Class])
    End Function

End Module
