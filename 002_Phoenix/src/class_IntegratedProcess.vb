Imports System.Collections.Specialized

''' <summary>
''' Runs one build step or imgtool call and waits for it to end. The command line and what the
''' program prints go to the Readout panel.
''' </summary>
Public Class class_IntegratedProcess
    Public Program As String = ""
    Public Args As String = ""
    ''' <summary>
    ''' NAME=value entries added to the program's environment.
    ''' </summary>
    Public EnvironmentVars As New StringCollection
    ''' <summary>
    ''' The callers keep it False: the program runs without the shell, so what it prints can be read.
    ''' </summary>
    Public UseShellExecute As Boolean = False

    Public Sub Launch()
        Main.Readout.AppendText(Program & " " & Args & vbCrLf)
        Try
            Dim psi As New ProcessStartInfo(Program, Args) With {.UseShellExecute = UseShellExecute, .RedirectStandardOutput = True, .RedirectStandardError = True}
            For Each entry As String In EnvironmentVars
                Dim split As Integer = entry.IndexOf("="c)
                If split > 0 Then psi.EnvironmentVariables(entry.Substring(0, split).Trim) = entry.Substring(split + 1)
            Next
            Using proc As Process = Process.Start(psi)
                Dim errors As Task(Of String) = proc.StandardError.ReadToEndAsync()
                Dim output As String = proc.StandardOutput.ReadToEnd()
                proc.WaitForExit()
                Main.Readout.AppendText(output & errors.Result)
            End Using
        Catch ex As Exception
            Main.Readout.AppendText("*** " & ex.Message & " ***" & vbCrLf)
        End Try
    End Sub
End Class
