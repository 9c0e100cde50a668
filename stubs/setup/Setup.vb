' Stand-in installer: the maker's setup cannot be had here. It only shows that it was started:
' it prints one line and writes setup.ran beside itself.
Module Setup
    Sub Main()
        Console.WriteLine("The setup ran.")
        Dim self As String = IO.Path.GetFullPath(Reflection.Assembly.GetEntryAssembly().Location)
        IO.File.WriteAllText(IO.Path.Combine(IO.Path.GetDirectoryName(self), "setup.ran"), "")
    End Sub
End Module
