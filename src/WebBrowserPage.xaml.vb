' Shows a web page in WebView1 from an absolute URL string passed as the navigation parameter. In
' a 1024x768 window, the view is fixed at 1024x720.
Option Explicit On

Imports System
Imports Windows.UI.Xaml
Imports Windows.UI.Xaml.Controls
Imports Windows.UI.Xaml.Navigation
Public NotInheritable Class WebBrowserPage
    Inherits Page
    Protected Overrides Sub OnNavigatedTo(ByVal e As NavigationEventArgs)
        PageFlag = True

        Dim windowHeight As Integer
        Dim windowWidth As Integer = CInt(Window.Current.CoreWindow.Bounds.Width)
        windowHeight = CInt(Window.Current.CoreWindow.Bounds.Height)

        If windowWidth = 1024 AndAlso windowHeight = 768 Then
            WebView1.Width = 1024
            WebView1.Height = 720
        End If

        Dim url As String = DirectCast(e.Parameter, String)
        ' If WorkShowPage passes a relative or malformed string, constructing the Uri with
        ' UriKind.Absolute throws.
        WebView1.Navigate(New Uri(url, UriKind.Absolute))
    End Sub

End Class
