' Stand-in for System.Diagnostics.Process (Windows process names and responsiveness), linked into
' ArchiveScheduler (001), BackupUtility (010), PVWatchDog (013) and RecordingServer (022): a type in
' a project's own source wins over the one in System.dll. Under Mono every other Mono program is
' seen as "mono-sgen" and Responding is False for every process. Each member those projects call
' goes on to Mono's Process (reached through its type in the System assembly, late bound); a Mono
' program is named after the .exe it runs (/proc/<pid>/cmdline), and Responding is read from the
' process state (/proc/<pid>/stat: stopped, traced, zombie or dead is not responding). A program is
' started by its path with "/" for the code's "\", so that Mono finds its assemblies beside it.
Option Strict Off

Imports System.IO
Imports System.Collections.Generic
Imports System.Reflection

Namespace Global.System.Diagnostics

    Friend Class Process
        Private Shared ReadOnly MonoProcess As Type = GetType(ProcessStartInfo).Assembly.GetType("System.Diagnostics.Process")
        Private ReadOnly prc As Object

        Public Sub New()
            prc = Activator.CreateInstance(MonoProcess)
        End Sub

        Private Sub New(ByVal monoPrc As Object)
            prc = monoPrc
        End Sub

        Private Shared Function CallShared(ByVal name As String, ByVal ParamArray args() As Object) As Object
            Try
                Return MonoProcess.InvokeMember(name, BindingFlags.InvokeMethod Or BindingFlags.Public Or BindingFlags.Static, Nothing, Nothing, args)
            Catch ex As TargetInvocationException
                Throw ex.InnerException
            End Try
        End Function

        Private Shared Function Wrap(ByVal monoPrcs As Array) As Process()
            Dim list As New List(Of Process)
            For Each monoPrc As Object In monoPrcs
                list.Add(New Process(monoPrc))
            Next
            Return list.ToArray()
        End Function

        Public Shared Function GetProcesses() As Process()
            Return Wrap(CallShared("GetProcesses"))
        End Function

        ''' <summary>Like Windows, the name is the program's file name without ".exe", in any case.</summary>
        Public Shared Function GetProcessesByName(ByVal processName As String) As Process()
            Return Array.FindAll(GetProcesses(), Function(p As Process) String.Equals(p.ProgramName(), processName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Shared Function GetCurrentProcess() As Process
            Return New Process(CallShared("GetCurrentProcess"))
        End Function

        Public Shared Function Start(ByVal fileName As String) As Process
            Dim monoPrc As Object = CallShared("Start", LocalPath(fileName))
            Return If(monoPrc Is Nothing, Nothing, New Process(monoPrc))
        End Function

        Public Shared Function Start(ByVal fileName As String, ByVal arguments As String) As Process
            Dim monoPrc As Object = CallShared("Start", LocalPath(fileName), arguments)
            Return If(monoPrc Is Nothing, Nothing, New Process(monoPrc))
        End Function

        Public Function Start() As Boolean
            prc.StartInfo.FileName = LocalPath(prc.StartInfo.FileName)
            Return prc.Start()
        End Function

        ''' <summary>
        ''' The program's path with the code's backslashes made "/": Mono looks for the assemblies
        ''' of a program it starts beside the path as given.
        ''' </summary>
        Private Shared Function LocalPath(ByVal fileName As String) As String
            Return fileName.Replace("\", Path.DirectorySeparatorChar)
        End Function

        Public ReadOnly Property StartInfo() As ProcessStartInfo
            Get
                Return prc.StartInfo
            End Get
        End Property

        Public Property PriorityClass() As ProcessPriorityClass
            Get
                Return prc.PriorityClass
            End Get
            Set(ByVal value As ProcessPriorityClass)
                prc.PriorityClass = value
            End Set
        End Property

        Public Sub Kill()
            prc.Kill()
        End Sub

        Public Sub WaitForExit()
            prc.WaitForExit()
        End Sub

        Public ReadOnly Property HasExited() As Boolean
            Get
                Return prc.HasExited
            End Get
        End Property

        Public ReadOnly Property ExitCode() As Integer
            Get
                Return prc.ExitCode
            End Get
        End Property

        Public ReadOnly Property StandardError() As StreamReader
            Get
                Return prc.StandardError
            End Get
        End Property

        Public ReadOnly Property Responding() As Boolean
            Get
                ' The state letter stands after the ")" that closes the command name.
                Dim stat As String = File.ReadAllText("/proc/" & prc.Id & "/stat")
                Return "TtZXx".IndexOf(stat(stat.LastIndexOf(")"c) + 2)) < 0
            End Get
        End Property

        Public ReadOnly Property MainModule() As ProcessModule
            Get
                Dim exe As String = MonoProgram()
                If exe Is Nothing Then Return New ProcessModule(prc.MainModule.ModuleName)
                Return New ProcessModule(exe)
            End Get
        End Property

        Private Function ProgramName() As String
            Dim exe As String = MonoProgram()
            If exe IsNot Nothing Then Return Path.GetFileNameWithoutExtension(exe)
            Try
                Return prc.ProcessName
            Catch ex As InvalidOperationException
                Return ""   ' the process ended during the lookup
            End Try
        End Function

        ''' <summary>For a program run by Mono, the file name of the first .exe on its command line.</summary>
        Private Function MonoProgram() As String
            Try
                Dim args() As String = File.ReadAllText("/proc/" & prc.Id & "/cmdline").Split(ChrW(0))
                If Path.GetFileName(args(0)).StartsWith("mono") Then
                    For Each arg As String In args
                        If arg.EndsWith(".exe", StringComparison.OrdinalIgnoreCase) Then Return Path.GetFileName(arg.Replace("\", "/"))
                    Next
                End If
            Catch ex As Exception
            End Try
            Return Nothing
        End Function

        Friend Class ProcessModule
            Public ReadOnly ModuleName As String

            Public Sub New(ByVal name As String)
                ModuleName = name
            End Sub
        End Class
    End Class

End Namespace
