Imports System.Reflection

''' <summary>
''' Starts the Logger32 stand-in and then, in the same process and on the same thread, the program
''' whose path is the first argument.
''' </summary>
Module Launcher

    <STAThread>
    Sub Main(args As String())
        Application.EnableVisualStyles()
        Dim logger As New Logger32
        logger.Show()
        Dim program = Assembly.LoadFrom(args(0))
        program.EntryPoint.Invoke(Nothing, {args.Skip(1).ToArray()})
    End Sub
End Module
