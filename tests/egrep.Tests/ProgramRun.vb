Imports System.Diagnostics
Imports System.Text

''' <summary>
''' The program reads its files beside its executable (Application.StartupPath), which in a test
''' run is the runner's folder. So each test runs its steps in a child run of the xUnit console
''' runner copied, with the program and its data, into a fresh folder: there the program starts
''' as the user starts it. Steps are plain Subs of <see cref="Steps"/>, named by EGREP_TESTS_STEP.
''' </summary>
Friend Module ProgramRun

    Private Const StepVariable As String = "EGREP_TESTS_STEP"

    ''' <summary>True inside the child run.</summary>
    Friend ReadOnly Property InChild As Boolean
        Get
            Return Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable(StepVariable))
        End Get
    End Property

    ''' <summary>The name of the step the child runs.</summary>
    Friend ReadOnly Property StepName As String
        Get
            Return Environment.GetEnvironmentVariable(StepVariable)
        End Get
    End Property

    ''' <summary>
    ''' A fresh program folder: the test output (program, data files, test assembly) plus the
    ''' runner.
    ''' </summary>
    Friend Function NewProgramFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "egrep.Tests-" & Guid.NewGuid().ToString("N"))
        CopyFolder(AppDomain.CurrentDomain.BaseDirectory, folder)
        For Each f As String In Directory.GetFiles(Application.StartupPath)
            Dim target As String = Path.Combine(folder, Path.GetFileName(f))
            If Not File.Exists(target) Then File.Copy(f, target)
        Next
        Return folder
    End Function

    Private Sub CopyFolder(source As String, target As String)
        Directory.CreateDirectory(target)
        For Each f As String In Directory.GetFiles(source)
            File.Copy(f, Path.Combine(target, Path.GetFileName(f)), True)
        Next
        For Each d As String In Directory.GetDirectories(source)
            CopyFolder(d, Path.Combine(target, Path.GetFileName(d)))
        Next
    End Sub

    ''' <summary>
    ''' Runs the step in a child run from folder and fails the test with the child's output when
    ''' the step fails.
    ''' </summary>
    Friend Sub RunStep(stepName As String, folder As String)
        Dim info As New ProcessStartInfo("mono", String.Format("""{0}"" ""{1}"" -noshadow -method egrep.Tests.ChildRun.RunTheStep",
                                                               Path.Combine(folder, "xunit.console.exe"), Path.Combine(folder, "egrep.Tests.dll")))
        info.WorkingDirectory = folder
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.RedirectStandardError = True
        info.EnvironmentVariables(StepVariable) = stepName
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        ' A free port for the sync store, so parallel or leftover runs do not meet.
        info.EnvironmentVariables("COMPLEMENT_SYNC_BIND") = "tcp://127.0.0.1:0"

        Dim output As New StringBuilder()
        Using p As Process = Process.Start(info)
            AddHandler p.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing Then SyncLock output : output.AppendLine(e.Data) : End SyncLock
            AddHandler p.ErrorDataReceived, Sub(s, e) If e.Data IsNot Nothing Then SyncLock output : output.AppendLine(e.Data) : End SyncLock
            p.BeginOutputReadLine()
            p.BeginErrorReadLine()
            If Not p.WaitForExit(180000) Then
                p.Kill()
                Assert.True(False, "The step " & stepName & " did not end within 3 minutes." & vbLf & output.ToString())
            End If
            p.WaitForExit()
            Dim text As String
            SyncLock output
                text = output.ToString()
            End SyncLock
            Assert.True(p.ExitCode = 0 AndAlso text.Contains("Failed: 0") AndAlso text.Contains("Total: 1,"), "The step " & stepName & " failed:" & vbLf & text)
        End Using
    End Sub

    ''' <summary>
    ''' Runs the steps one after the other in one fresh program folder (each a new start of the
    ''' program), then removes the folder.
    ''' </summary>
    Friend Sub RunSteps(ParamArray stepNames As String())
        Dim folder As String = NewProgramFolder()
        Try
            For Each stepName As String In stepNames
                RunStep(stepName, folder)
            Next
        Finally
            Try
                Directory.Delete(folder, True)
            Catch ex As IOException
            End Try
        End Try
    End Sub

End Module

''' <summary>
''' The child run's only test: it runs the step named by EGREP_TESTS_STEP. In the parent run it
''' has nothing to do.
''' </summary>
Public Class ChildRun
    <Fact>
    Public Sub RunTheStep()
        If Not ProgramRun.InChild Then Return
        Dim stepMethod = GetType(Steps).GetMethod(ProgramRun.StepName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static)
        Assert.NotNull(stepMethod)
        Try
            stepMethod.Invoke(Nothing, Nothing)
        Catch ex As Reflection.TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub
End Class
