Imports System.Reflection

''' <summary>
''' Runs one scenario, named "Class.Method", in a process of its own: for the jobs that end the
''' program.
''' </summary>
Module Program
    Sub Main(args() As String)
        Answerer.Echo = True
        Dim parts() As String = args(0).Split("."c)
        Dim t As Type = Assembly.GetExecutingAssembly.GetType("SimpleBudget.Tests." & parts(0))
        t.GetMethod(parts(1)).Invoke(Nothing, Nothing)
        Console.WriteLine("Scenario returned")
    End Sub
End Module
