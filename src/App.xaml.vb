' Sets up the app's root Frame on launch, shows MainPage in it and adds two entries to the system
' settings pane. OnLaunched calls SettingsLoad, which subscribes onCommandsRequested. That handler
' adds an about entry and a privacy entry that share one invoke handler, onSettingsCommand. It
' branches on the command Id to open a right-edge about popup or to launch the privacy page in the
' browser.
Imports System
Imports System.Linq
Imports System.Runtime.InteropServices.WindowsRuntime
Imports Windows.ApplicationModel
Imports Windows.ApplicationModel.Activation
Imports Windows.Foundation
Imports Windows.Foundation.Collections
Imports Windows.UI.ApplicationSettings
Imports Windows.UI.Popups
Imports Windows.UI.Xaml
Imports Windows.UI.Xaml.Controls
Imports Windows.UI.Xaml.Controls.Primitives
Imports Windows.UI.Xaml.Data
Imports Windows.UI.Xaml.Input
Imports Windows.UI.Xaml.Media
Imports Windows.UI.Xaml.Navigation

' 空白ページのアイテム テンプレートについては、http://go.microsoft.com/fwlink/?LinkId=234238 を参照してください

''' <summary>
''' 既定の Application クラスを補完するアプリケーション固有の動作を提供します。
''' </summary>
Public NotInheritable Class App
    Inherits Application
    Private Const SID_About As String = "About"
    Private Const SLB_About As String = "このアプリについて"
    ''' <summary>
    ''' Used as both the id and the label of the privacy command, so the Select Case in
    ''' onSettingsCommand matches it by this same string.
    ''' </summary>
    Private Const PRIVACY_ABOUT As String = "プライバシーポリシー"

    ''' <summary>
    ''' アプリケーションが最初に起動されたときに呼び出されます。この時点で、他のエントリ ポイントは
    ''' 使用されていません。
    ''' </summary>
    ''' <param name="args">起動要求とプロセスの詳細。</param>
    Protected Overloads Overrides Sub OnLaunched(args As LaunchActivatedEventArgs)
        ' On a cold start Content is Nothing, so the cast gives Nothing; on a later launch it is
        ' the Frame set below, and setup is skipped.
        Dim rootFrame As Frame = CType(Window.Current.Content, Frame)
        ' Runs on every launch, before the frame check, so the settings handler is subscribed even
        ' when the window already has content.
        SettingsLoad()  'Settingの読み込み
        ' ウィンドウに既にコンテンツが存在する場合は、アプリケーションの初期化を繰り返さずに、
        ' ウィンドウがアクティブであることだけを確認してください
        If rootFrame Is Nothing Then
            ' Frame で、移動先となるページを開かないでください。この操作は、ナビゲーション履歴にページを
            ' 記録する NavigationFailedEventHandler に接続してから行ってください
            ' ナビゲーション コンテキストとして渡される必要がある場合、パラメーターを
            ' Frame.Navigate(GetType(MainPage), args.Arguments) メソッドに渡します
            rootFrame = New Frame()

            If args.PreviousExecutionState = ApplicationExecutionState.Terminated Then
                '前回の実行状態から復帰する必要がある場合に実行します
            End If

            ' フレームを現在のウィンドウに配置する
            Window.Current.Content = rootFrame

        End If

        ' Navigates only when the frame shows nothing, so a relaunch keeps the page already
        ' displayed.
        If rootFrame.Content Is Nothing Then
            ' ナビゲーション スタックが復元されない場合は、最初のページに移動します。
            ' このとき、必要なページを実行時パラメーターとして渡し、
            ' 新しいページを構成します
            If Not rootFrame.Navigate(GetType(MainPage), args.Arguments) Then
                Throw New Exception("Failed to create initial page")
            End If
        End If

        ' 現在のウィンドウがアクティブであることを確認します
        Window.Current.Activate()
    End Sub

    ''' <summary>
    ''' アプリケーションの実行が中断されたときに呼び出されます。
    ''' アプリケーションが終了されるか、メモリの内容がそのままで再開されるかどうかにかかわらず、
    ''' アプリケーションの状態が保存されます。
    ''' </summary>
    ''' <param name="sender">中断要求の送信元。</param>
    ''' <param name="e">中断要求の詳細。</param>
    Private Sub OnSuspending(sender As Object, e As SuspendingEventArgs) Handles Me.Suspending
        Dim deferral As SuspendingDeferral

        ' The deferral is completed at once, so nothing is saved before suspension finishes.
        deferral = e.SuspendingOperation.GetDeferral()
        deferral.Complete()
    End Sub

    ''' <summary>
    ''' 設定の読み込み
    ''' </summary>
    Sub SettingsLoad()
        Dim pane As SettingsPane = SettingsPane.GetForCurrentView
        AddHandler pane.CommandsRequested, AddressOf onCommandsRequested
    End Sub

    ''' <summary>
    ''' 設定に項目を追加
    ''' </summary>
    ''' <param name="mySettingsPane"></param>
    ''' <param name="args"></param>
    Private Sub onCommandsRequested(ByVal mySettingsPane As Windows.UI.ApplicationSettings.SettingsPane, ByVal args As Windows.UI.ApplicationSettings.SettingsPaneCommandsRequestedEventArgs)
        ' Adds commands only while the request's list is still empty, so if this handler runs more
        ' than once for a request, the two entries are not duplicated.
        If (args.Request.ApplicationCommands.Count = 0) Then
            ' One handler serves both commands; onSettingsCommand tells them apart by Id.
            Dim handler As New UICommandInvokedHandler(AddressOf Me.onSettingsCommand)
            Dim mySettingsCommand As New SettingsCommand(SID_About, SLB_About, handler)
            args.Request.ApplicationCommands.Add(mySettingsCommand)
            Dim PrivacyAbout As New SettingsCommand(PRIVACY_ABOUT, PRIVACY_ABOUT, handler)
            args.Request.ApplicationCommands.Add(PrivacyAbout)
        End If
    End Sub

    ''' <summary>
    ''' 設定の項目がタップされたときの動作
    ''' </summary>
    ''' <param name="command"></param>
    Private Sub onSettingsCommand(ByVal command As Windows.UI.Popups.IUICommand)
        ' Id is an Object, turned into a string to compare with the constants that were passed as
        ' ids.
        Select Case command.Id.ToString
            Case SID_About
                ShowAbout()
            Case PRIVACY_ABOUT
                PrivacyPolicyShow()
        End Select
    End Sub

    ''' <summary>
    ''' アプリケーションバージョン・制作者の表示
    ''' </summary>
    Private Sub ShowAbout()
        Const POPUP_AREA_WIDTH As Double = 346

        Dim popup As New Primitives.Popup
        ' Light dismiss closes the popup when the user taps outside it.
        popup.IsLightDismissEnabled = True
        popup.Width = POPUP_AREA_WIDTH
        popup.Height = Window.Current.Bounds.Height

        Dim custompopup As New AboutControl
        custompopup.Width = POPUP_AREA_WIDTH
        custompopup.Height = Window.Current.Bounds.Height
        popup.Child = custompopup

        ' Anchors the panel to the right edge at full height; in a window 1366 wide, Left is 1366
        ' − 346 = 1020.
        popup.SetValue(Canvas.LeftProperty, (Window.Current.Bounds.Width - POPUP_AREA_WIDTH))
        popup.SetValue(Canvas.TopProperty, 0.0)
        popup.IsOpen = True
    End Sub

    ''' <summary>
    ''' プライバシーポリシーをブラウザで表示する
    ''' </summary>
    Private Async Sub PrivacyPolicyShow()
        ' Opens the page in the default browser; the launch result is not checked.
        Await Windows.System.Launcher.LaunchUriAsync(New Uri("http://privacy.example/privacypolicy.htm"))
    End Sub
End Class
