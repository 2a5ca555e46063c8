Option Strict On
Option Explicit On


Partial Public NotInheritable Class App
    Inherits Global.Windows.UI.Xaml.Application
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Windows.UI.Xaml.Build.Tasks", "4.0.0.0")>  _
    Shared Sub Main(ByVal args As String())
        Global.Windows.UI.Xaml.Application.Start(Function(p) New App())
    End Sub
End Class
