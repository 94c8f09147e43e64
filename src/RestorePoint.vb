' Creates a System Restore point by calling the CreateRestorePoint method of WMI's SystemRestore
' class on the local machine. Success or failure is shown in a message box in the current
' language.
Imports System.Management

Module RestorePoint
    Public Sub CreateRestorePoint(description As String, restorePointType As Integer, eventType As Integer)
        Try
            ' "\\.\" addresses the local computer's WMI service.
            Dim path As New ManagementPath("\\.\ROOT\default:SystemRestore")
            Dim scope As New ManagementScope(path)
            Dim options As New ObjectGetOptions()
            Dim systemRestoreClass As New ManagementClass(scope, path, options)

            Dim parameters As ManagementBaseObject = systemRestoreClass.GetMethodParameters("CreateRestorePoint")
            parameters("Description") = description
            parameters("RestorePointType") = restorePointType
            parameters("EventType") = eventType

            Dim result As ManagementBaseObject = systemRestoreClass.InvokeMethod("CreateRestorePoint", parameters, Nothing)
            ' A nonzero ReturnValue is raised as an exception so it reaches the same failure
            ' message, with the code appended.
            If CUInt(result("ReturnValue")) <> 0 Then Throw New Exception("ReturnValue " & result("ReturnValue"))

            MsgBox(Local_cur_RestorePointCreateSuccess)
        Catch ex As Exception
            MsgBox(Local_cur_RestorePointCreateFailed & vbCrLf & "Error: " & ex.Message)
        End Try
    End Sub

End Module
