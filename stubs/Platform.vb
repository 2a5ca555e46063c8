' Stand-in for the parts of the Windows Runtime outside XAML that NovelSearch calls: suspension,
' launch arguments, dialogs, the settings charm and the launcher. Only the members it calls; what a
' real host would show on screen is printed as a line.
Imports Windows.UI.Popups

Namespace Windows.ApplicationModel

    Public NotInheritable Class SuspendingEventArgs
        Public ReadOnly Property SuspendingOperation As New SuspendingOperation()
    End Class

    Public NotInheritable Class SuspendingOperation
        Friend Deferral As SuspendingDeferral

        Public Function GetDeferral() As SuspendingDeferral
            Deferral = New SuspendingDeferral()
            Return Deferral
        End Function
    End Class

    Public NotInheritable Class SuspendingDeferral
        Public Sub Complete()
            Console.WriteLine("The app is suspended.")
        End Sub
    End Class

End Namespace

Namespace Windows.ApplicationModel.Activation

    Public Enum ApplicationExecutionState
        NotRunning
        Terminated
    End Enum

    Public NotInheritable Class LaunchActivatedEventArgs
        ''' <summary>
        ''' Both values are fixed here, so every launch looks like a fresh start with no arguments.
        ''' In the Windows Runtime they come from how the app was started.
        ''' </summary>
        Public ReadOnly Property Arguments As String = ""
        Public ReadOnly Property PreviousExecutionState As ApplicationExecutionState = ApplicationExecutionState.NotRunning
    End Class

End Namespace

Namespace Windows.Foundation

    Public Structure Rect
        Public Property Width As Double
        Public Property Height As Double
    End Structure

End Namespace

Namespace Windows.UI.Core

    Public NotInheritable Class CoreWindow
        Public Property Bounds As Foundation.Rect
    End Class

End Namespace

Namespace Windows.UI.Popups

    Public Interface IUICommand
        ReadOnly Property Id As Object
    End Interface

    Public Delegate Sub UICommandInvokedHandler(command As IUICommand)

    Public NotInheritable Class MessageDialog
        Private ReadOnly content As String

        Public Sub New(content As String)
            Me.content = content
        End Sub

        ''' <summary>
        ''' Unlike the Windows Runtime, where ShowAsync completes only when the user dismisses the
        ''' dialog and yields the chosen command, this stub prints the text and completes at once
        ''' with Nothing.
        ''' </summary>
        Public Function ShowAsync() As Task(Of IUICommand)
            Console.WriteLine("Dialog: " & content)
            Return Task.FromResult(Of IUICommand)(Nothing)
        End Function
    End Class

End Namespace

Namespace Windows.UI.ApplicationSettings

    Public NotInheritable Class SettingsPane
        Public Event CommandsRequested(sender As SettingsPane, args As SettingsPaneCommandsRequestedEventArgs)

        Public Shared Function GetForCurrentView() As SettingsPane
            Return Xaml.Window.Current.SettingsPane
        End Function

        ''' <summary>The charm opens, the app fills its list anew, and the user taps the entry LABEL.</summary>
        Friend Sub Open(label As String)
            Dim args As New SettingsPaneCommandsRequestedEventArgs()
            RaiseEvent CommandsRequested(Me, args)
            Dim command = args.Request.ApplicationCommands.FirstOrDefault(Function(c) c.Label = label)
            If command Is Nothing Then
                Console.WriteLine("The settings charm has no entry " & label & ".")
            Else
                command.Invoked.Invoke(command)
            End If
        End Sub
    End Class

    Public NotInheritable Class SettingsPaneCommandsRequestedEventArgs
        Public ReadOnly Property Request As New SettingsPaneCommandsRequest()
    End Class

    Public NotInheritable Class SettingsPaneCommandsRequest
        Public ReadOnly Property ApplicationCommands As New List(Of SettingsCommand)
    End Class

    Public NotInheritable Class SettingsCommand
        Implements IUICommand
        Public ReadOnly Property Id As Object Implements IUICommand.Id
        Public ReadOnly Property Label As String
        Public ReadOnly Property Invoked As UICommandInvokedHandler

        Public Sub New(settingsCommandId As Object, label As String, handler As UICommandInvokedHandler)
            Id = settingsCommandId
            Me.Label = label
            Invoked = handler
        End Sub
    End Class

End Namespace

Namespace Windows.System

    Public NotInheritable Class Launcher
        ''' <summary>Opening the address in the default browser is the host's part; this prints it.</summary>
        Public Shared Function LaunchUriAsync(uri As Uri) As Task(Of Boolean)
            Console.WriteLine("Launched " & uri.ToString())
            Return Task.FromResult(True)
        End Function
    End Class

End Namespace
