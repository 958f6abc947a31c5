' The host's part: load the add-in named on the command line and read it through IPlugin.
Module Host
    Sub Main(ByVal args() As String)
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.LoadFrom(args(0))
        For Each t As Type In asm.GetExportedTypes()
            ' Every exported concrete type implementing IPlugin is created through its
            ' parameterless constructor and printed, so an assembly may yield several plug-ins or
            ' none.
            If GetType(gallera.Interface.IPlugin).IsAssignableFrom(t) AndAlso Not t.IsAbstract Then
                Dim p As gallera.Interface.IPlugin = CType(Activator.CreateInstance(t), gallera.Interface.IPlugin)
                Console.WriteLine("name: " & p.name)
                Console.WriteLine("version: " & p.version)
                Console.WriteLine("copyright: " & p.copyright)
                Console.WriteLine("dll: " & p.dll)
                Console.WriteLine("aIcon: " & p.aIcon)
                Console.WriteLine("aForm: " & p.aForm)
                Console.WriteLine("AskOnClose: " & p.AskOnClose)
                ' about is called after all properties are printed.
                p.about()
            End If
        Next
    End Sub
End Module
