' Launcher: applies SerialPatch and runs the program in this process.
' Usage: SerialHost.exe <path of Config9000.exe> [program arguments such as /DE /LOG]
Module Program
    <STAThread>
    Function Main(ByVal args As String()) As Integer
        SerialPatch.Apply()
        Return AppDomain.CurrentDomain.ExecuteAssembly(args(0), args.Skip(1).ToArray())
    End Function
End Module
