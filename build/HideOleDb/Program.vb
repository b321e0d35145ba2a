' Build step: writes a copy of a reference System.Data.dll whose System.Data.OleDb types are
' non-public, so that the compiler takes the Jet stand-in's types of that namespace instead.

Module Program
    Function Main(args As String()) As Integer
        If args.Length <> 2 Then
            Console.Error.WriteLine("HideOleDb <System.Data.dll> <copy.dll>")
            Return 2
        End If
        Dim resolver As New DefaultAssemblyResolver()
        resolver.AddSearchDirectory(IO.Path.GetDirectoryName(IO.Path.GetFullPath(args(0))))
        Dim parameters As New ReaderParameters()
        parameters.AssemblyResolver = resolver
        Dim assembly As AssemblyDefinition = AssemblyDefinition.ReadAssembly(args(0), parameters)
        For Each t As TypeDefinition In assembly.MainModule.Types
            If t.Namespace = "System.Data.OleDb" Then t.IsPublic = False
        Next
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.GetFullPath(args(1))))
        assembly.Write(args(1))
        assembly.Dispose()
        Return 0
    End Function
End Module
