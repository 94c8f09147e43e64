' Stand-in for the Windows PowerShell hosting API, which Mono lacks: only the members Form1 calls.
' Invoke runs the script, or the command pipeline, in a real pwsh found on PATH. Each output line
' is one result; each error record is one entry of Streams.Error.
Imports System.IO
Imports System.Text

Public Class PowerShell
    Implements IDisposable

    Private ReadOnly pipeline As New StringBuilder()

    Public ReadOnly Property Streams As New PSDataStreams()

    Public ReadOnly Property HadErrors As Boolean
        Get
            Return Streams.Error.Count > 0
        End Get
    End Property

    Public Shared Function Create() As PowerShell
        Return New PowerShell()
    End Function

    Public Function AddScript(script As String) As PowerShell
        pipeline.AppendLine(script)
        Return Me
    End Function

    Public Function AddCommand(command As String) As PowerShell
        If pipeline.Length > 0 Then pipeline.Append(" | ")
        pipeline.Append(command)
        Return Me
    End Function

    Public Function AddParameter(name As String, value As Object) As PowerShell
        pipeline.Append(" -" & name & " '" & value.ToString().Replace("'", "''") & "'")
        Return Me
    End Function

    ''' <summary>
    ''' Error records are passed to stderr one line each; everything else is output, as text.
    ''' </summary>
    Public Function Invoke() As List(Of String)
        Dim scriptFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".ps1")
        File.WriteAllText(scriptFile,
            "function Write-ErrorLine($record) { [Console]::Error.WriteLine((""$record"" -replace '\s+', ' ')) }" & vbLf &
            "try { & {" & vbLf & pipeline.ToString() & vbLf & "} 2>&1 | ForEach-Object {" & vbLf &
            "    if ($_ -is [System.Management.Automation.ErrorRecord]) { Write-ErrorLine $_ } else { ""$_"" }" & vbLf &
            "} } catch { Write-ErrorLine $_ }", New UTF8Encoding(False))
        Dim start As New ProcessStartInfo("pwsh", "-NoProfile -NonInteractive -File """ & scriptFile & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True,
            .StandardOutputEncoding = Encoding.UTF8, .StandardErrorEncoding = Encoding.UTF8}
        Try
            Using process As Process = Process.Start(start)
                Dim errors = process.StandardError.ReadToEndAsync()
                Dim output = process.StandardOutput.ReadToEnd()
                process.WaitForExit()
                Streams.Error.AddRange(Lines(errors.Result))
                Return Lines(output)
            End Using
        Finally
            File.Delete(scriptFile)
        End Try
    End Function

    Private Shared Function Lines(text As String) As List(Of String)
        Return text.Replace(vbCr, "").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).ToList()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

Public Class PSDataStreams
    Public ReadOnly Property [Error] As New List(Of String)()
End Class
