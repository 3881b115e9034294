' stubs/MonoWebKit: puts the browser engine's stand-in beside a program (mono MonoWebKit.exe <folder>).
' It writes mono-webkit.dll there, whose Mono.WebKit.WebBrowser is Motor under the name and interface
' that Mono looks for: Visual Basic can't declare IWebBrowser's CreateNewWindow event, whose delegate
' returns a value, so this type is written with Reflection.Emit and takes every member of the
' interface from Motor by name. This assembly and HtmlAgilityPack are copied beside it.
Module Instalador
    Sub Main(ByVal args As String())
        Dim pasta As String = IO.Path.GetFullPath(args(0))
        Dim montagem = AppDomain.CurrentDomain.DefineDynamicAssembly(New Reflection.AssemblyName("mono-webkit"), Reflection.Emit.AssemblyBuilderAccess.Save, pasta)
        Dim modulo = montagem.DefineDynamicModule("mono-webkit", "mono-webkit.dll")
        Dim tipo = modulo.DefineType("Mono.WebKit.WebBrowser", Reflection.TypeAttributes.Public Or Reflection.TypeAttributes.Class, GetType(Motor), {GetType(IWebBrowser)})
        tipo.DefineDefaultConstructor(Reflection.MethodAttributes.Public)
        tipo.CreateType()
        montagem.Save("mono-webkit.dll")
        For Each arquivo As String In {GetType(Motor).Assembly.Location, GetType(HtmlDocument).Assembly.Location}
            If IO.Path.GetDirectoryName(arquivo) <> pasta Then IO.File.Copy(arquivo, IO.Path.Combine(pasta, IO.Path.GetFileName(arquivo)), True)
        Next
    End Sub
End Module
