Option Strict On
Option Explicit On


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>  _
Partial Public NotInheritable Class WorkShowPage
    Inherits Global.Windows.UI.Xaml.Controls.Page
    Implements Global.Windows.UI.Xaml.Markup.IComponentConnector
    
    '''<summary>
    '''AppBar2 name='AppBar2'.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Windows.UI.Xaml.Build.Tasks", "4.0.0.0")>  _
    Private WithEvents AppBar2 As Global.Windows.UI.Xaml.Controls.AppBar
    
    '''<summary>
    '''myFrame name='myFrame'.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Windows.UI.Xaml.Build.Tasks", "4.0.0.0")>  _
    Private WithEvents myFrame As Global.Windows.UI.Xaml.Controls.Frame
    
    '''<summary>
    '''WatermarkTextBox1 name='WatermarkTextBox1'.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Windows.UI.Xaml.Build.Tasks", "4.0.0.0")>  _
    Private WithEvents WatermarkTextBox1 As Global.WinRTXamlToolkit.Controls.WatermarkTextBox
    
    '''<summary>
    '''okButton name='okButton'.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Windows.UI.Xaml.Build.Tasks", "4.0.0.0")>  _
    Private WithEvents okButton As Global.Windows.UI.Xaml.Controls.Button
    
    '''<summary>
    '''GridView1 name='GridView1'.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Windows.UI.Xaml.Build.Tasks", "4.0.0.0")>  _
    Private WithEvents GridView1 As Global.Windows.UI.Xaml.Controls.GridView
    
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
        Dim resourceLocator As Global.System.Uri = New Global.System.Uri("ms-appx:///WorkShowPage.xaml")
        Global.Windows.UI.Xaml.Application.LoadComponent(Me, resourceLocator, Global.Windows.UI.Xaml.Controls.Primitives.ComponentResourceLocation.Application)
        Me.AppBar2 = CType(Me.FindName("AppBar2"),Global.Windows.UI.Xaml.Controls.AppBar)
        Me.myFrame = CType(Me.FindName("myFrame"),Global.Windows.UI.Xaml.Controls.Frame)
        Me.WatermarkTextBox1 = CType(Me.FindName("WatermarkTextBox1"),Global.WinRTXamlToolkit.Controls.WatermarkTextBox)
        Me.okButton = CType(Me.FindName("okButton"),Global.Windows.UI.Xaml.Controls.Button)
        Me.GridView1 = CType(Me.FindName("GridView1"),Global.Windows.UI.Xaml.Controls.GridView)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Windows.UI.Xaml.Build.Tasks", "4.0.0.0")> _
    Public Sub Connect(ByVal connectionId As Integer, ByVal target As Object) Implements Global.Windows.UI.Xaml.Markup.IComponentConnector.Connect
        Me._contentLoaded = true
    End Sub
End Class
