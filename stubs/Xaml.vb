' Stand-in for the Windows Runtime's XAML host (Windows.UI.Xaml), which loads a Store app only on
' Windows. It plays the host as a text screen: it prints the visible named elements, and takes the
' user's actions as lines on standard input. No layout, rendering or bindings.
Imports System.Xml.Linq
Imports Windows.ApplicationModel
Imports Windows.ApplicationModel.Activation
Imports Windows.UI.ApplicationSettings
Imports Windows.UI.Xaml.Controls
Imports Windows.UI.Xaml.Controls.Primitives

Namespace Windows.UI.Xaml

    Public Delegate Sub ApplicationInitializationCallback(p As ApplicationInitializationCallbackParams)

    Public NotInheritable Class ApplicationInitializationCallbackParams
    End Class

    Public Class Application
        Public Shared ReadOnly Property Current As Application
        Public Event Suspending(sender As Object, e As SuspendingEventArgs)

        Public Sub New()
            _Current = Me
        End Sub

        Protected Overridable Sub OnLaunched(args As LaunchActivatedEventArgs)
        End Sub

        ''' <summary>
        ''' Launches the app in the app's folder, then prints the screen after the launch and after
        ''' each line of input, which it repeats first; when input ends, the app is suspended.
        ''' </summary>
        Public Shared Sub Start(callback As ApplicationInitializationCallback)
            Environment.CurrentDirectory = AppContext.BaseDirectory
            Window.Open()
            callback(New ApplicationInitializationCallbackParams())
            Current.OnLaunched(New LaunchActivatedEventArgs())
            Window.Current.Show()
            Dim line As String = Console.ReadLine()
            Do Until line Is Nothing
                Console.WriteLine("> " & line)
                Window.Current.Act(line)
                Window.Current.Show()
                line = Console.ReadLine()
            Loop
            Current.Suspend()
        End Sub

        Private Sub Suspend()
            Dim e As New SuspendingEventArgs()
            RaiseEvent Suspending(Me, e)
            If e.SuspendingOperation.Deferral Is Nothing Then Console.WriteLine("The app is suspended.")
        End Sub

        ''' <summary>
        ''' Creates an element for each element of the .xaml file that has an x:Name, sets its
        ''' plain-text attributes that name a property, and makes it findable with FindName.
        ''' </summary>
        Public Shared Sub LoadComponent(component As Object, resourceLocator As Uri, componentResourceLocation As ComponentResourceLocation)
            Dim root As FrameworkElement = component
            Dim x As XNamespace = "http://schemas.microsoft.com/winfx/2006/xaml"
            For Each node In XDocument.Load(resourceLocator.AbsolutePath.TrimStart("/"c)).Root.Descendants()
                If node.Attribute(x + "Name") Is Nothing Then Continue For
                Dim ns As String = node.Name.NamespaceName
                Dim typeName As String = If(ns.StartsWith("using:"), ns.Substring(6), "Windows.UI.Xaml.Controls") & "." & node.Name.LocalName
                Dim type As Type = If(GetType(Application).Assembly.GetType(typeName), component.GetType().Assembly.GetType(typeName))
                Dim element As FrameworkElement = Activator.CreateInstance(type)
                For Each attribute In node.Attributes()
                    Dim prop = type.GetProperty(attribute.Name.LocalName)
                    If attribute.Name.Namespace = XNamespace.None AndAlso prop IsNot Nothing AndAlso Not attribute.Value.StartsWith("{") Then
                        prop.SetValue(element, If(prop.PropertyType.IsEnum, [Enum].Parse(prop.PropertyType, attribute.Value), Convert.ChangeType(attribute.Value, prop.PropertyType)))
                    End If
                Next
                element.Name = node.Attribute(x + "Name").Value
                Dim around = node.Ancestors().FirstOrDefault(Function(a) a.Attribute(x + "Name") IsNot Nothing)
                element.Owner = If(around Is Nothing, root, root.FindName(around.Attribute(x + "Name").Value))
                root.Named.Add(element)
            Next
        End Sub
    End Class

    Public NotInheritable Class Window
        Public Shared ReadOnly Property Current As Window
        Public Property Content As UIElement
        Public ReadOnly Property Bounds As New Foundation.Rect With {.Width = 1366, .Height = 768}
        Public ReadOnly Property CoreWindow As New Core.CoreWindow With {.Bounds = Bounds}
        Friend Property FocusedElement As FrameworkElement
        Friend ReadOnly Property OpenPopups As New List(Of Popup)
        Friend ReadOnly Property SettingsPane As New SettingsPane()

        Friend Shared Sub Open()
            _Current = New Window()
        End Sub

        Public Sub Activate()
        End Sub

        Friend Sub Show()
            DirectCast(Content, FrameworkElement).Show("")
            For Each popup In OpenPopups
                popup.Show("")
            Next
        End Sub

        ''' <summary>
        ''' One line of input: "settings LABEL" taps that entry of the settings charm; "NAME [TEXT]"
        ''' acts on the visible element NAME, looked up in the innermost visible page first.
        ''' </summary>
        Friend Sub Act(line As String)
            For Each popup In OpenPopups.Where(Function(p) p.IsLightDismissEnabled).ToList()
                popup.IsOpen = False
            Next
            Dim words As String() = line.Split(" "c, 2)
            Dim text As String = If(words.Length = 2, words(1), "")
            If words(0) = "settings" Then
                SettingsPane.Open(text)
                Return
            End If
            Dim page As FrameworkElement = DirectCast(Content, Frame).Content
            Dim target = Pages(page).Reverse().SelectMany(Function(p) Shown(p, "")).FirstOrDefault(Function(s) s.Element.Name = words(0)).Element
            If target Is Nothing Then
                Console.WriteLine("No visible element is named " & words(0) & ".")
            Else
                target.Act(text)
            End If
        End Sub

        ''' <summary>
        ''' The page and, outermost first, the pages that its visible frames hold.
        ''' </summary>
        Private Shared Iterator Function Pages(page As FrameworkElement) As IEnumerable(Of FrameworkElement)
            Yield page
            For Each s In Shown(page, "")
                Dim frame = TryCast(s.Element, Frame)
                If frame IsNot Nothing AndAlso frame.Content IsNot Nothing Then
                    For Each inner In Pages(frame.Content)
                        Yield inner
                    Next
                End If
            Next
        End Function

        ''' <summary>
        ''' The named elements of a page or control that are visible, together with themselves every
        ''' named element around them, each with its indent.
        ''' </summary>
        Friend Shared Iterator Function Shown(component As FrameworkElement, pad As String) As IEnumerable(Of (Element As FrameworkElement, Indent As String))
            For Each element In component.Named
                Dim indent As String = pad
                Dim around As FrameworkElement = element
                Do While around.Visibility = Visibility.Visible AndAlso around.Owner IsNot component
                    around = around.Owner
                    indent &= "  "
                Loop
                If around.Visibility = Visibility.Visible Then Yield (element, indent)
            Next
        End Function
    End Class

    Public Class DependencyObject
        Private ReadOnly values As New Dictionary(Of DependencyProperty, Object)

        ''' <summary>As the host does, takes only a value of the property's own type: no Integer for a Double.</summary>
        Public Sub SetValue(dp As DependencyProperty, value As Object)
            If Not dp.PropertyType.IsInstanceOfType(value) Then Throw New ArgumentException("The parameter is incorrect.")
            values(dp) = value
        End Sub

        Public Function GetValue(dp As DependencyProperty) As Object
            Return If(values.ContainsKey(dp), values(dp), Nothing)
        End Function
    End Class

    Public NotInheritable Class DependencyProperty
        Friend ReadOnly PropertyType As Type

        Friend Sub New(propertyType As Type)
            Me.PropertyType = propertyType
        End Sub
    End Class

    Public Class UIElement
        Inherits DependencyObject
        Public Property Visibility As Visibility
    End Class

    Public Class FrameworkElement
        Inherits UIElement
        Public Property Name As String
        Public Property Width As Double
        Public Property Height As Double
        Public Property HorizontalAlignment As HorizontalAlignment
        ''' <summary>The named element around this one in its .xaml file, or the component itself.</summary>
        Friend Owner As FrameworkElement
        ''' <summary>The named elements of this component's .xaml file, in the file's order.</summary>
        Friend ReadOnly Named As New List(Of FrameworkElement)

        Public Function FindName(name As String) As Object
            Return Named.FirstOrDefault(Function(e) e.Name = name)
        End Function

        Friend Overridable Function Describe() As String
            Return ""
        End Function

        Friend Overridable Sub Show(indent As String)
            Console.WriteLine(indent & If(Name, Me.GetType().Name) & Describe() & If(Window.Current.FocusedElement Is Me, " (focus)", ""))
        End Sub

        Friend Overridable Sub Act(text As String)
            Console.WriteLine(Name & " takes no action.")
        End Sub
    End Class

    Public Class RoutedEventArgs
    End Class

    Public Enum Visibility
        Visible
        Collapsed
    End Enum

    Public Enum HorizontalAlignment
        Left
    End Enum

    Public Enum FocusState
        Pointer
    End Enum

End Namespace
