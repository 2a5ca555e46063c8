Option Strict On
Option Explicit On


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>  _
Partial Public NotInheritable Class WebBrowserPage
    Inherits Global.Windows.UI.Xaml.Controls.Page
    Implements Global.Windows.UI.Xaml.Markup.IComponentConnector
    
    '''<summary>
    '''WebView1 name='WebView1'.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Windows.UI.Xaml.Build.Tasks", "4.0.0.0")>  _
    Private WithEvents WebView1 As Global.Windows.UI.Xaml.Controls.WebView
    
    Private _contentLoaded As Boolean
    
    '''<summary>
    '''InitializeComponent()
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Windows.UI.Xaml.Build.Tasks", "4.0.0.0")>  _
    Public Sub InitializeComponent()
        If _contentLoaded Then
            Return
        End If
        _contentLoaded = true
        Dim resourceLocator As Global.System.Uri = New Global.System.Uri("ms-appx:///WebBrowserPage.xaml")
        Global.Windows.UI.Xaml.Application.LoadComponent(Me, resourceLocator, Global.Windows.UI.Xaml.Controls.Primitives.ComponentResourceLocation.Application)
        Me.WebView1 = CType(Me.FindName("WebView1"),Global.Windows.UI.Xaml.Controls.WebView)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Windows.UI.Xaml.Build.Tasks", "4.0.0.0")> _
    Public Sub Connect(ByVal connectionId As Integer, ByVal target As Object) Implements Global.Windows.UI.Xaml.Markup.IComponentConnector.Connect
        Me._contentLoaded = true
    End Sub
End Class
