Option Strict On
Option Explicit On


Partial Public NotInheritable Class AboutControl
    Inherits Global.Windows.UI.Xaml.Controls.UserControl
    Implements Global.Windows.UI.Xaml.Markup.IComponentConnector
    
    '''<summary>
    '''AppName name='AppName'.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Windows.UI.Xaml.Build.Tasks", "4.0.0.0")>  _
    Private WithEvents AppName As Global.Windows.UI.Xaml.Controls.TextBlock
    
    '''<summary>
    '''AppVersion name='AppVersion'.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Windows.UI.Xaml.Build.Tasks", "4.0.0.0")>  _
    Private WithEvents AppVersion As Global.Windows.UI.Xaml.Controls.TextBlock
    
    '''<summary>
    '''AppMaker name='AppMaker'.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Windows.UI.Xaml.Build.Tasks", "4.0.0.0")>  _
    Private WithEvents AppMaker As Global.Windows.UI.Xaml.Controls.TextBlock
    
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
        Dim resourceLocator As Global.System.Uri = New Global.System.Uri("ms-appx:///AboutControl.xaml")
        Global.Windows.UI.Xaml.Application.LoadComponent(Me, resourceLocator, Global.Windows.UI.Xaml.Controls.Primitives.ComponentResourceLocation.Application)
        Me.AppName = CType(Me.FindName("AppName"),Global.Windows.UI.Xaml.Controls.TextBlock)
        Me.AppVersion = CType(Me.FindName("AppVersion"),Global.Windows.UI.Xaml.Controls.TextBlock)
        Me.AppMaker = CType(Me.FindName("AppMaker"),Global.Windows.UI.Xaml.Controls.TextBlock)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Windows.UI.Xaml.Build.Tasks", "4.0.0.0")> _
    Public Sub Connect(ByVal connectionId As Integer, ByVal target As Object) Implements Global.Windows.UI.Xaml.Markup.IComponentConnector.Connect
        Me._contentLoaded = true
    End Sub
End Class
