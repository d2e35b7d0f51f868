Imports System.IO
Imports System.Reflection
Imports Xunit.Abstractions
Imports Xunit.Sdk

<Assembly: Xunit.TestFramework("Bridavel.Tests.OwnRegistry", "Bridavel.Tests")>

''' <summary>
''' The tests' framework, with a user registry of the test run's own (a new folder each run, under the
''' temporary folder) in place of the user's: Bridavel keeps its settings there (the windows its view opens
''' again at the start, the controller connections, the job folders), and what an earlier or killed run, or
''' another run beside this one, left in the user's registry stopped the start with a modal box or turned
''' a new job's number down. Mono's registry reads the user store's folder from this field once.
''' </summary>
Public Class OwnRegistry
    Inherits XunitTestFramework

    Public Sub New(ByVal sink As IMessageSink)
        MyBase.New(sink)
        Dim store As String = Path.Combine(Path.GetTempPath(), "bridavel-registry-" & Guid.NewGuid().ToString("N"))
        GetType(Microsoft.Win32.Registry).Assembly.GetType("Microsoft.Win32.KeyHandler").GetField("user_store", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, store)
    End Sub
End Class
