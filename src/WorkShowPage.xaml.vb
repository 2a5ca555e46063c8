' Lists an author's works from Novel.xml in GridView1 and opens the selected work's URL in myFrame
' through WebBrowserPage. Typing an exact title jumps to that work. OnNavigatedTo fills workC, the
' grid source, and workList in the same order, so an index into workList is also a grid index,
' which okButton_Click relies on.
Option Explicit On
Imports System.Xml
Imports System.Xml.Linq

Imports Windows.UI.Xaml
Imports Windows.UI.Xaml.Controls
Imports Windows.UI.Popups
Imports Windows.UI.Xaml.Navigation
Public NotInheritable Class WorkShowPage
    Inherits Page

    Private xmldoc As XElement
    ''' <summary>
    ''' Holds the titles in the same order as the grid items, for okButton_Click to search.
    ''' </summary>
    Private workList As New List(Of String)

    Protected Overrides Sub OnNavigatedTo(ByVal e As NavigationEventArgs)

        PageFlag = False

        Dim windowHeight As Integer
        Dim windowWidth As Integer = CInt(Window.Current.CoreWindow.Bounds.Width)
        windowHeight = CInt(Window.Current.CoreWindow.Bounds.Height)

        If windowWidth = 1024 AndAlso windowHeight = 768 Then
            GridView1.HorizontalAlignment = Windows.UI.Xaml.HorizontalAlignment.Left
            GridView1.Width = 1000
            myFrame.Width = 1000
            myFrame.Height = 720
        End If

        Dim authorName As String = DirectCast(e.Parameter, String)

        ' Reloaded on each navigation; if a Novel element lacks 著者名, 作品名 or URL, its .Value
        ' throws.
        xmldoc = XElement.Load("Novel.xml")

        Dim workC = New List(Of WorkInfo)
        ' Matches use exact, case-sensitive equality with the author name passed as the navigation
        ' parameter; if nothing matches, the grid is left empty.
        For Each row In (From novel In xmldoc.Descendants("Novel")
                         Where novel.Element("著者名").Value.Equals(authorName)
                         Select novel
                         )
            workC.Add(New WorkInfo() With {
                          .作品名 = row.Element("作品名").Value,
                          .URL = row.Element("URL").Value
                          })

            '作品名のリストを作成（自動補完に使用）
            workList.Add(row.Element("作品名").Value)

        Next

        GridView1.ItemsSource = workC
    End Sub

    Private Sub GridView1_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        ' A cleared selection has no work, so the page stays as it is.
        If GridView1.SelectedItem Is Nothing Then Exit Sub
        Dim windowWidth As Integer
        Dim windowHeight As Integer
        windowWidth = CInt(Window.Current.CoreWindow.Bounds.Width)
        windowHeight = CInt(Window.Current.CoreWindow.Bounds.Height)

        If windowWidth = 1024 AndAlso windowHeight = 768 Then
            myFrame.Width = 1000
            myFrame.Height = 720
        End If

        ' Selected items are WorkInfo because ItemsSource is workC; the URL string becomes
        ' WebBrowserPage's navigation parameter.
        Dim url As String = CType(GridView1.SelectedItem, WorkInfo).URL
        myFrame.Navigate(GetType(WebBrowserPage), url)

    End Sub

    Private Async Sub okButton_Click(sender As Object, e As Windows.UI.Xaml.RoutedEventArgs) Handles okButton.Click
        'textBoxから一覧へジャンプ　作品が見つからない場合、エラーメッセージ
        Dim dialog As MessageDialog
        If Not WatermarkTextBox1.Text = String.Empty Then
            Dim str As String = WatermarkTextBox1.Text
            ' Selects the first exact title match. The message appears only when the last entry
            ' also fails, so an empty workList shows none.
            For idx As Integer = 0 To workList.Count - 1
                If workList(idx) = str Then
                    GridView1.SelectedIndex = idx
                    GridView1.ScrollIntoView(GridView1.SelectedItem)
                    Exit For
                ElseIf idx = workList.Count - 1 Then
                    dialog = New MessageDialog("作品名が正しいかどうか確認してください。")
                    Await dialog.ShowAsync()
                    WatermarkTextBox1.Focus(FocusState.Pointer)
                End If

            Next

        End If
    End Sub

End Class
