Imports System.IO.Ports
Module SystemFunctions

    ''' <summary>
    ''' Handles exception in field tests software
    ''' </summary>
    ''' <param name="moduleName">Name of module where exception was caught</param>
    ''' <param name="e">Exception object</param>
    Public Sub HandleException(ByVal moduleName As String, ByVal e As System.Exception)
        Try
            ' Three CRLF-separated lines: exception text, caller's module name, and the throwing
            ' method's name.
            Dim message As String = "Exception: " & e.Message & vbCrLf & "Module: " & moduleName & vbCrLf & "Method: " & e.TargetSite.Name
            Dim caption As String = "Unexpected Exception"
            ' Modal; blocks until the operator clicks OK.
            MsgBox(message, MsgBoxStyle.OkOnly, "ERROR")
        Finally

        End Try
    End Sub

End Module
