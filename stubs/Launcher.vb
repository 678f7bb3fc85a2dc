' Stand-in launcher for Mono: starts SerialDataReceived, then the program's own entry point in
' CressonTerm.exe, so the window, Form1 and its handlers are the program's own.
Module Launcher

    <STAThread()>
    Sub Main()
        SerialDataReceived.Start()
        GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, Nothing)
    End Sub

End Module
