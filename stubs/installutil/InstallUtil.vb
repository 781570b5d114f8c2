' Stand-in for the .NET Framework's installutil.exe, the host that runs an assembly's installers.
' Mono's installutil (mono-devel) refuses /name=value arguments and gives the installers no
' Context, so an installer that reads Context.Parameters cannot run under it.
'
'   installutil [/name=value ...] ASSEMBLY
'
' Each /name=value (or -name=value) becomes Context.Parameters("name"). Every RunInstaller(True)
' Installer of the assembly is installed; when one throws, those begun are rolled back and the exit
' code is 1, otherwise all are committed and the exit code is 0. Assemblies that the installer
' assembly needs are found beside it.
Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.Reflection

Module InstallUtil

    Function Main(ByVal args() As String) As Integer
        Dim context As New InstallContext()
        Dim assemblyPath As String = Nothing
        For Each arg As String In args
            If (arg.StartsWith("/") OrElse arg.StartsWith("-")) AndAlso arg.IndexOf("=") > 1 Then
                context.Parameters(arg.Substring(1, arg.IndexOf("=") - 1)) = arg.Substring(arg.IndexOf("=") + 1)
            Else
                assemblyPath = arg
            End If
        Next
        If assemblyPath Is Nothing Then
            Console.WriteLine("usage: installutil [/name=value ...] ASSEMBLY")
            Return 1
        End If

        Dim assemblyDir As String = IO.Path.GetDirectoryName(IO.Path.GetFullPath(assemblyPath))
        AddHandler AppDomain.CurrentDomain.AssemblyResolve,
            Function(sender As Object, e As ResolveEventArgs)
                Dim file As String = IO.Path.Combine(assemblyDir, New AssemblyName(e.Name).Name & ".dll")
                Return If(IO.File.Exists(file), Assembly.LoadFrom(file), Nothing)
            End Function

        Dim installers As New List(Of Installer)
        Dim savedStates As New List(Of Hashtable)
        Try
            For Each t As Type In Assembly.LoadFrom(assemblyPath).GetTypes()
                Dim attrs() As Object = t.GetCustomAttributes(GetType(RunInstallerAttribute), False)
                If t.IsSubclassOf(GetType(Installer)) AndAlso attrs.Length > 0 AndAlso CType(attrs(0), RunInstallerAttribute).RunInstaller Then
                    Dim inst As Installer = CType(Activator.CreateInstance(t), Installer)
                    inst.Context = context
                    installers.Add(inst)
                    savedStates.Add(New Hashtable)
                    Console.WriteLine("Running the Install phase of " & t.FullName & ".")
                    inst.Install(savedStates(savedStates.Count - 1))
                End If
            Next
        Catch ex As Exception
            Console.WriteLine("An exception occurred during the Install phase.")
            Console.WriteLine(ex.ToString())
            Console.WriteLine("The Rollback phase of the installation is beginning.")
            For i As Integer = installers.Count - 1 To 0 Step -1
                installers(i).Rollback(savedStates(i))
            Next
            Console.WriteLine("The installation failed, and the rollback has been performed.")
            Return 1
        End Try

        For i As Integer = 0 To installers.Count - 1
            installers(i).Commit(savedStates(i))
        Next
        Console.WriteLine("The Commit phase completed successfully. The transacted install has completed.")
        Return 0
    End Function

End Module
