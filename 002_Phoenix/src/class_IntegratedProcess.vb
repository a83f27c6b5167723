Imports System.Collections.Specialized

''' <summary>
''' Runs one build step or imgtool call and waits for it to end. The command line and, when the
''' program runs without the shell, what it prints go to the Readout panel.
''' </summary>
Public Class class_IntegratedProcess
    Public Program As String = ""
    Public Args As String = ""
    ''' <summary>
    ''' NAME=value entries added to the program's environment (only without the shell).
    ''' </summary>
    Public EnvironmentVars As New StringCollection
    Public UseShellExecute As Boolean = False

    Public Sub Launch()
        Main.Readout.AppendText(Program & " " & Args & vbCrLf)
        Try
            Dim psi As New ProcessStartInfo(Program, Args)
            psi.UseShellExecute = UseShellExecute
            If Not UseShellExecute Then
                psi.RedirectStandardOutput = True
                psi.RedirectStandardError = True
                If EnvironmentVars IsNot Nothing Then
                    For Each entry As String In EnvironmentVars
                        Dim split As Integer = entry.IndexOf("="c)
                        If split > 0 Then psi.EnvironmentVariables(entry.Substring(0, split).Trim) = entry.Substring(split + 1)
                    Next
                End If
            End If
            Using proc As Process = Process.Start(psi)
                If UseShellExecute Then
                    proc.WaitForExit()
                Else
                    Dim errors As Task(Of String) = proc.StandardError.ReadToEndAsync()
                    Dim output As String = proc.StandardOutput.ReadToEnd()
                    proc.WaitForExit()
                    Main.Readout.AppendText(output & errors.Result)
                End If
            End Using
        Catch ex As Exception
            Main.Readout.AppendText("*** " & ex.Message & " ***" & vbCrLf)
        End Try
    End Sub
End Class
