' Lists the distinct author names read from Novel.xml in a grid and shows the chosen author's
' works in an inner frame. OnNavigatedTo fills two lists in the same order, one bound to GridView1
' and one of plain names, so a grid index maps straight to a name. Selecting an item, by tapping
' or through the search button, navigates myFrame to WorkShowPage with that name and remembers it
' in myAuthor. The back button then either reopens that page or returns to the grid, depending on
' the shared PageFlag.
Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Runtime.InteropServices.WindowsRuntime
Imports Windows.Foundation
Imports Windows.Foundation.Collections
Imports Windows.UI.Popups
Imports Windows.UI.Xaml
Imports Windows.UI.Xaml.Controls
Imports Windows.UI.Xaml.Controls.Primitives
Imports Windows.UI.Xaml.Data
Imports Windows.UI.Xaml.Input
Imports Windows.UI.Xaml.Media
Imports Windows.UI.Xaml.Navigation
Imports System.Xml.Linq
Imports WinRTXamlToolkit.Controls

' 空白ページのアイテム テンプレートについては、http://go.microsoft.com/fwlink/?LinkId=234238 を参照してください

Public Class NovelInfo
    Public Property 著者名 As String
End Class

''' <summary>
''' それ自体で使用できる空白ページまたはフレーム内に移動できる空白ページ。
''' </summary>
Public NotInheritable Class MainPage
    Inherits Page
    ''' <summary>
    ''' Bound as GridView1's item source; holds the same names in the same order as myWriterList.
    ''' </summary>
    Dim myNovelInfo As New List(Of NovelInfo)               '著者名のリスト
    Dim xmldoc As XElement
    Dim myWriterList As New List(Of String)                   '著者名のリスト
    ''' <summary>
    ''' Last selected author, kept so the back button can reopen WorkShowPage for it.
    ''' </summary>
    Dim myAuthor As String                                  '制作者名かタグ名
    ''' <summary>
    ''' このページがフレームに表示されるときに呼び出されます。
    ''' </summary>
    ''' <param name="e">このページにどのように到達したかを説明するイベント データ。既定の
    ''' パラメーター  でページを構成するために使用します。
    ''' </param>
    Protected Overrides Sub OnNavigatedTo(e As NavigationEventArgs)
        '640x480対策
        Dim windowWidth As Int32 = Window.Current.CoreWindow.Bounds.Width 'は取得できる物理ピクセル
        Dim windowHeight As Int32 = Window.Current.CoreWindow.Bounds.Height
        ' The Bounds values are Doubles converted to Int32; only a window of exactly 1024×768 gets
        ' the fixed sizes below.
        If windowWidth = 1024 AndAlso windowHeight = 768 Then
            GridView1.HorizontalAlignment = HorizontalAlignment.Left
            GridView1.Width = 1000
            myFrame.Width = 980
            myFrame.Height = 720
        End If

        xmldoc = XElement.Load("Novel.xml")
        ' Takes every 著者名 element at any depth and drops repeats, keeping the order of first
        ' appearance; names A, B, A give A, B, so index 1 is B.
        For Each a In xmldoc.Descendants("著者名").Select(Function(x) x.Value).Distinct()
            myNovelInfo.Add(New NovelInfo() With {.著者名 = a})
            myWriterList.Add(a)
        Next
        GridView1.ItemsSource = myNovelInfo
    End Sub

    ''' <summary>
    ''' GridView1の選択が変わったとき、その著者を表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub GridView1_SelectionChanged(sender As Object, e As Windows.UI.Xaml.Controls.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        ' A cleared selection (index -1) names no author, so the page stays as it is.
        If GridView1.SelectedIndex < 0 Then Exit Sub
        '640x480対策 「640 x 480」の解像度はサポートされていません
        Dim windowWidth As Int32 = Window.Current.CoreWindow.Bounds.Width 'は取得できる物理ピクセル
        Dim windowHeight As Int32 = Window.Current.CoreWindow.Bounds.Height
        If windowWidth = 1024 AndAlso windowHeight = 768 Then
            myFrame.Width = 1000
            myFrame.Height = 720
        End If
        myFrame.Visibility = Windows.UI.Xaml.Visibility.Visible
        AppBar1.Visibility = Windows.UI.Xaml.Visibility.Collapsed
        ' The index is non-negative here, and it picks the name at the same position as the
        ' selected grid item.
        myAuthor = myWriterList(GridView1.SelectedIndex)
        Me.myFrame.Navigate(GetType(WorkShowPage), myAuthor)
    End Sub

    ''' <summary>
    ''' アプリケーションバーの戻るボタンの動作
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub backButton_Click(sender As Object, e As RoutedEventArgs) Handles backButton.Click

        ' When PageFlag from Module1 is True, the inner frame reopens the last author's page
        ' instead of going back to the grid.
        If PageFlag Then
            Me.myFrame.Navigate(GetType(WorkShowPage), myAuthor)
        Else
            GridView1.Visibility = Windows.UI.Xaml.Visibility.Visible
            myFrame.Visibility = Windows.UI.Xaml.Visibility.Collapsed
            AppBar1.Visibility = Windows.UI.Xaml.Visibility.Visible
        End If
    End Sub

    ''' <summary>
    ''' 著者名検索ボタンをクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Async Sub okButton_Click(sender As Object, e As RoutedEventArgs) Handles okButton.Click
        If Not WatermarkTextBox1.Text = String.Empty Then
            Dim AuthorName As String
            AuthorName = WatermarkTextBox1.Text

            ' Linear search by exact string equality that stops at the first match.
            For Index As Integer = 0 To myWriterList.Count - 1
                If myWriterList(Index) = AuthorName Then
                    ' Setting SelectedIndex raises SelectionChanged, which navigates to that
                    ' author's works.
                    GridView1.SelectedIndex = Index
                    GridView1.ScrollIntoView(GridView1.SelectedItem)
                    Exit For
                ElseIf Index = (myWriterList.Count - 1) Then
                    Dim mySDialog = New MessageDialog("著者名が正しいかどうか確認してください。")
                    Await mySDialog.ShowAsync()
                    WatermarkTextBox1.Focus(Windows.UI.Xaml.FocusState.Pointer)
                End If
            Next
        End If

    End Sub
End Class
