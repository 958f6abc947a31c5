Imports Xunit

Public Class PluginTests
    <Fact>
    Public Sub HostReadsThePluginThroughIPlugin()
        Dim asm = System.Reflection.Assembly.LoadFrom(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "gxRenamer.dll"))
        ' Single fails the test unless exactly one exported type implements IPlugin, where Host
        ' accepts any number.
        Dim t = asm.GetExportedTypes().Single(Function(x) GetType(gallera.Interface.IPlugin).IsAssignableFrom(x))
        Dim p = CType(Activator.CreateInstance(t), gallera.Interface.IPlugin)
        Assert.Equal("Renamer AddIn", p.name)
        Assert.Equal("5", p.version)
        Assert.Equal("Copyright © MelsaRio 2007", p.copyright)
        Assert.Equal("gxRenamer.dll", p.dll)
        Assert.Equal("renamer.png", p.aIcon)
        Assert.Equal("Renamer", p.aForm)
        Assert.True(p.AskOnClose)
        ' about is called only to show it runs without throwing.
        p.about()
    End Sub
End Class
