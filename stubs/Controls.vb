' Stand-in for the Windows Runtime's XAML controls and for WinRTXamlToolkit's WatermarkTextBox,
' which load only on Windows: only the members that NovelSearch calls or its .xaml files set, each
' shown on the host's text screen.
Imports Windows.UI.Xaml
Imports Windows.UI.Xaml.Navigation

Namespace Windows.UI.Xaml.Controls

    Public Class Control
        Inherits FrameworkElement

        ''' <summary>
        ''' Unlike the Windows Runtime's Control.Focus, which returns False for a control that
        ''' cannot take focus, this stub ignores the focus state, always moves the focus here and
        ''' returns True.
        ''' </summary>
        Public Function Focus(value As FocusState) As Boolean
            Window.Current.FocusedElement = Me
            Return True
        End Function
    End Class

    Public Class ContentControl
        Inherits Control
        Public Property Content As Object
    End Class

    Public Class UserControl
        Inherits Control
    End Class

    Public Class Page
        Inherits UserControl

        Protected Overridable Sub OnNavigatedTo(e As NavigationEventArgs)
        End Sub

        Friend Sub NavigatedTo(e As NavigationEventArgs)
            OnNavigatedTo(e)
        End Sub
    End Class

    Public Class Frame
        Inherits ContentControl

        ''' <summary>
        ''' Unlike the Windows Runtime's Frame, which records each navigation in a back stack, this
        ''' stub keeps only the current page. It builds a new page on every call and always returns
        ''' True.
        ''' </summary>
        Public Function Navigate(sourcePageType As Type, parameter As Object) As Boolean
            Dim page As Page = Activator.CreateInstance(sourcePageType)
            Content = page
            page.NavigatedTo(New NavigationEventArgs(parameter))
            Return True
        End Function

        Friend Overrides Function Describe() As String
            Return ": " & If(Content Is Nothing, "(empty)", Content.GetType().Name)
        End Function

        Friend Overrides Sub Show(indent As String)
            MyBase.Show(indent)
            If Content Is Nothing Then Return
            For Each s In Window.Shown(Content, indent & "  ")
                s.Element.Show(s.Indent)
            Next
        End Sub
    End Class

    Public Class AppBar
        Inherits ContentControl
    End Class

    Public Class Button
        Inherits ContentControl
        Public Event Click(sender As Object, e As RoutedEventArgs)

        Friend Overrides Function Describe() As String
            Return " [" & Content & "]"
        End Function

        Friend Overrides Sub Act(text As String)
            RaiseEvent Click(Me, New RoutedEventArgs())
        End Sub
    End Class

    Public Class TextBox
        Inherits Control
        Public Property Text As String = ""

        Friend Overrides Function Describe() As String
            Return " text=""" & Text & """"
        End Function

        Friend Overrides Sub Act(text As String)
            Me.Text = text
        End Sub
    End Class

    Public Class TextBlock
        Inherits FrameworkElement
        Public Property Text As String = ""

        Friend Overrides Function Describe() As String
            Return ": " & Text
        End Function
    End Class

    Public Class SelectionChangedEventArgs
        Inherits RoutedEventArgs
    End Class

    Public Class GridView
        Inherits Control
        Private index As Integer = -1
        Public Property ItemsSource As Object
        Public Event SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        Private ReadOnly Property Items As List(Of Object)
            Get
                Return If(ItemsSource Is Nothing, New List(Of Object), CType(ItemsSource, IEnumerable).Cast(Of Object).ToList())
            End Get
        End Property

        ''' <summary>A change raises SelectionChanged, whether the user or the code makes it.</summary>
        Public Property SelectedIndex As Integer
            Get
                Return index
            End Get
            Set(value As Integer)
                If value = index Then Return
                index = value
                RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs())
            End Set
        End Property

        Public ReadOnly Property SelectedItem As Object
            Get
                Return If(index < 0, Nothing, Items(index))
            End Get
        End Property

        ' A text screen has nothing to scroll.
        Public Sub ScrollIntoView(item As Object)
        End Sub

        Friend Overrides Sub Show(indent As String)
            MyBase.Show(indent)
            Dim all = Items
            For i As Integer = 0 To all.Count - 1
                Dim item = all(i)
                Console.WriteLine(indent & If(i = index, "  * ", "    ") & i & " " & String.Join(", ", item.GetType().GetProperties().Select(Function(p) p.Name & "=" & CStr(p.GetValue(item)))))
            Next
        End Sub

        ''' <summary>Taps item number TEXT; -1 clears the selection, as right-clicking the selected item does.</summary>
        Friend Overrides Sub Act(text As String)
            Dim i As Integer
            If Integer.TryParse(text, i) AndAlso i >= -1 AndAlso i < Items.Count Then
                SelectedIndex = i
            Else
                Console.WriteLine(Name & " has no item " & text & ".")
            End If
        End Sub
    End Class

    ''' <summary>Keeps the address that it shows; fetching the page is a browser engine's part.</summary>
    Public Class WebView
        Inherits FrameworkElement
        Private source As Uri

        Public Sub Navigate(source As Uri)
            Me.source = source
        End Sub

        Friend Overrides Function Describe() As String
            Return ": " & If(source Is Nothing, "(blank)", source.ToString())
        End Function
    End Class

    Public NotInheritable Class Canvas
        Public Shared ReadOnly Property LeftProperty As New DependencyProperty(GetType(Double))
        Public Shared ReadOnly Property TopProperty As New DependencyProperty(GetType(Double))
    End Class

End Namespace

Namespace Windows.UI.Xaml.Controls.Primitives

    Public Enum ComponentResourceLocation
        Application
    End Enum

    Public Class Popup
        Inherits FrameworkElement
        Private open As Boolean
        Public Property IsLightDismissEnabled As Boolean
        Public Property Child As UIElement

        Public Property IsOpen As Boolean
            Get
                Return open
            End Get
            Set(value As Boolean)
                open = value
                Window.Current.OpenPopups.Remove(Me)
                If value Then Window.Current.OpenPopups.Add(Me)
            End Set
        End Property

        Friend Overrides Function Describe() As String
            Return " at left " & CStr(GetValue(Canvas.LeftProperty)) & ", top " & CStr(GetValue(Canvas.TopProperty))
        End Function

        Friend Overrides Sub Show(indent As String)
            MyBase.Show(indent)
            For Each s In Window.Shown(Child, indent & "  ")
                s.Element.Show(s.Indent)
            Next
        End Sub
    End Class

End Namespace

Namespace Windows.UI.Xaml.Markup

    Public Interface IComponentConnector
        Sub Connect(connectionId As Integer, target As Object)
    End Interface

End Namespace

Namespace Windows.UI.Xaml.Navigation

    Public NotInheritable Class NavigationEventArgs
        Public ReadOnly Property Parameter As Object

        Friend Sub New(parameter As Object)
            Me.Parameter = parameter
        End Sub
    End Class

End Namespace

Namespace WinRTXamlToolkit.Controls

    Public Class WatermarkTextBox
        Inherits Windows.UI.Xaml.Controls.TextBox
        Public Property WatermarkText As String

        Friend Overrides Function Describe() As String
            Return MyBase.Describe() & " watermark=""" & WatermarkText & """"
        End Function
    End Class

End Namespace
