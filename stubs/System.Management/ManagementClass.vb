' Stand-in for WMI's SystemRestore class (System.Management), which Mono does not implement: only
' the members RestorePoint.vb calls. A restore point is recorded as a file in the folder named by
' the RESTORE_POINTS_DIR setting; where that folder is missing, as with System Restore off, the
' method's ReturnValue is 1058 (service disabled), else 0.
Imports System.IO

Public Class ManagementPath
    Public ReadOnly Property ClassName As String

    Public Sub New(path As String)
        ClassName = path.Substring(path.LastIndexOf(":"c) + 1)
    End Sub
End Class

Public Class ManagementScope
    Public Sub New(path As ManagementPath)
    End Sub
End Class

Public Class ObjectGetOptions
End Class

Public Class ManagementBaseObject
    Private ReadOnly properties As New Dictionary(Of String, Object)()

    Friend Sub New(ParamArray names As String())
        For Each name In names
            properties.Add(name, Nothing)
        Next
    End Sub

    ''' <summary>
    ''' Like WMI, a name the method does not take is not found.
    ''' </summary>
    Default Public Property Item(name As String) As Object
        Get
            Return properties(name)
        End Get
        Set(value As Object)
            If Not properties.ContainsKey(name) Then Throw New KeyNotFoundException("Not found: " & name)
            properties(name) = value
        End Set
    End Property
End Class

Public Class ManagementClass
    Private ReadOnly classPath As ManagementPath

    Public Sub New(scope As ManagementScope, path As ManagementPath, options As ObjectGetOptions)
        classPath = path
    End Sub

    Public Function GetMethodParameters(methodName As String) As ManagementBaseObject
        If classPath.ClassName <> "SystemRestore" OrElse methodName <> "CreateRestorePoint" Then
            Throw New InvalidOperationException("Not found: " & classPath.ClassName & "." & methodName)
        End If
        Return New ManagementBaseObject("Description", "RestorePointType", "EventType")
    End Function

    Public Function InvokeMethod(methodName As String, inParameters As ManagementBaseObject, options As Object) As ManagementBaseObject
        Dim folder = Environment.GetEnvironmentVariable("RESTORE_POINTS_DIR")
        Dim outParameters As New ManagementBaseObject("ReturnValue")
        outParameters("ReturnValue") = 1058UI
        If String.IsNullOrEmpty(folder) OrElse Not Directory.Exists(folder) Then Return outParameters
        Dim number = Directory.GetFiles(folder).Length + 1
        File.WriteAllLines(Path.Combine(folder, number & ".txt"), New String() {
            "Description=" & inParameters("Description"),
            "RestorePointType=" & inParameters("RestorePointType"),
            "EventType=" & inParameters("EventType"),
            "CreationTime=" & DateTime.Now.ToString("s")})
        outParameters("ReturnValue") = 0UI
        Return outParameters
    End Function
End Class
