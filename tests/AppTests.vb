Imports System.IO
Imports Xunit

''' <summary>
''' Runs NovelSearch as a user does: App.Main reads the user's actions from standard input and
''' prints the screen after each. One class, because the console is shared.
''' </summary>
Public Class AppTests

    ''' <summary>What the app printed at launch, then for each action: the action, what it printed, the screen.</summary>
    Private Shared Function Run(ParamArray actions As String()) As String()
        ' Console input and output are process-wide. Each run therefore installs a fresh reader
        ' over the joined actions and a fresh writer that captures everything printed.
        Dim output As New StringWriter()
        ' Joining with line feeds gives one input line per action. With no actions the reader is
        ' empty, so the first ReadLine yields Nothing and the app goes straight to suspension.
        Console.SetIn(New StringReader(String.Join(vbLf, actions)))
        Console.SetOut(output)
        NovelSearch.App.Main(Array.Empty(Of String)())
        ' Application.Start echoes each input line after "> ", so splitting there puts the launch
        ' output at index 0 and action n at index n, starting with its own text. For example,
        ' Run("a", "b") gives the launch output, then "a…", then "b…".
        Return output.ToString().Split(vbLf & "> ")
    End Function

    <Fact>
    Public Sub LaunchListsEachAuthorOnceAndSuspendsAtTheEnd()
        ' With no actions, the single chunk holds the launch screen and, last, the suspension
        ' line. " 4 " would appear only for a fifth grid item.
        Dim screen = Run()(0)
        Assert.Contains("0 著者名=夏目漱石" & vbLf, screen)
        Assert.Contains("1 著者名=芥川龍之介" & vbLf, screen)
        Assert.Contains("2 著者名=太宰治" & vbLf, screen)
        Assert.Contains("3 著者名=宮沢賢治" & vbLf, screen)
        Assert.DoesNotContain(" 4 ", screen)
        Assert.EndsWith("The app is suspended." & vbLf, screen)
    End Sub

    <Fact>
    Public Sub TappingAnAuthorShowsOnlyTheirWorksAndHidesTheSearchBar()
        Dim screens = Run("GridView1 1", "backButton", "GridView1 -1")
        ' Index 1 is the screen after tapping author 1. Index 3 is the screen after clearing the
        ' selection once back on the authors.
        Dim screen = screens(1)
        Assert.Contains("myFrame: WorkShowPage", screen)
        Assert.Contains("0 作品名=羅生門", screen)
        Assert.Contains("1 作品名=蜘蛛の糸", screen)
        Assert.DoesNotContain("こころ", screen)
        Assert.DoesNotContain("AppBar1", screen)
        Assert.Contains("AppBar2", screen)
        ' Clearing the author grid's selection opens nothing.
        Assert.DoesNotContain("myFrame", screens(3))
        Assert.Contains("AppBar1", screens(3))
    End Sub

    <Fact>
    Public Sub AuthorSearchOpensAnExactNameAndOtherwiseAsksToCheckIt()
        Dim screens = Run("okButton", "WatermarkTextBox1 太宰", "okButton", "WatermarkTextBox1 太宰治", "okButton")
        ' Stripping the echoed "okButton" and its line feed leaves the screen after an empty
        ' search. That screen must equal the launch screen, meaning nothing was printed and
        ' nothing changed.
        Assert.Equal(screens(0), screens(1).Substring("okButton".Length + 1))
        ' The dialog line follows the echo at once, before the screen, because the stub's
        ' ShowAsync prints as soon as it is called.
        Assert.StartsWith("okButton" & vbLf & "Dialog: 著者名が正しいかどうか確認してください。" & vbLf, screens(3))
        Assert.Contains("WatermarkTextBox1 text=""太宰"" watermark=""著者名"" (focus)", screens(3))
        Assert.DoesNotContain("WorkShowPage", screens(3))
        Assert.Contains("* 2 著者名=太宰治", screens(5))
        Assert.Contains("0 作品名=走れメロス", screens(5))
    End Sub

    <Fact>
    Public Sub TappingAWorkShowsItsPageInTheWebView()
        ' Window.Act searches the innermost visible page first. So the second "GridView1" reaches
        ' the works grid that the author's tap opened, not the author grid behind it.
        Dim screens = Run("GridView1 0", "GridView1 1", "GridView1 -1")
        Assert.Contains("myFrame: WebBrowserPage", screens(2))
        Assert.Contains("WebView1: https://www.aozora.gr.jp/cards/000148/card752.html", screens(2))
        ' Clearing the works grid's selection leaves the work's page shown.
        Assert.Contains("WebView1: https://www.aozora.gr.jp/cards/000148/card752.html", screens(3))
    End Sub

    <Fact>
    Public Sub TitleSearchOpensAnExactTitleAndOtherwiseAsksToCheckIt()
        ' For the same reason, okButton and WatermarkTextBox1 here reach the box watermarked 作品名.
        ' The empty search in screens(2) neither warns nor opens a work.
        Dim screens = Run("GridView1 0", "okButton", "WatermarkTextBox1 猫", "okButton", "WatermarkTextBox1 吾輩は猫である", "okButton")
        Assert.DoesNotContain("Dialog", screens(2))
        Assert.DoesNotContain("WebBrowserPage", screens(2))
        Assert.Contains("Dialog: 作品名が正しいかどうか確認してください。", screens(4))
        Assert.Contains("WatermarkTextBox1 text=""猫"" watermark=""作品名"" (focus)", screens(4))
        Assert.Contains("WebView1: https://www.aozora.gr.jp/cards/000148/card789.html", screens(6))
    End Sub

    <Fact>
    Public Sub BackGoesFromAWorkToTheWorksAndThenToTheAuthors()
        Dim screens = Run("GridView1 2", "GridView1 0", "backButton", "backButton")
        ' screens(3) and screens(4) are the screens after the first and the second backButton.
        Assert.Contains("myFrame: WorkShowPage", screens(3))
        Assert.Contains("0 作品名=走れメロス", screens(3))
        Assert.DoesNotContain("WebBrowserPage", screens(3))
        Assert.DoesNotContain("myFrame", screens(4))
        Assert.Contains("AppBar1", screens(4))
    End Sub

    <Fact>
    Public Sub AboutShowsNameVersionAndMakerAtTheRightEdgeUntilTheNextAction()
        ' Window.Act closes light-dismiss popups before handling a line. So the About popup is
        ' gone in screens(2), even though GridView1 has no item 9.
        Dim screens = Run("settings このアプリについて", "GridView1 9")
        Assert.Contains("Popup at left 1020, top 0" & vbLf &
                        "  AppName: NovelSearch" & vbLf &
                        "  AppVersion: バージョン 1.0.0.0" & vbLf &
                        "  AppMaker: 制作者 NovelSearch", screens(1))
        Assert.DoesNotContain("Popup", screens(2))
    End Sub

    <Fact>
    Public Sub PrivacyPolicyLaunchesItsAddress()
        Dim screens = Run("settings プライバシーポリシー")
        ' The stub launcher prints the address straight after the echoed action, before the screen
        ' is printed.
        Assert.StartsWith("settings プライバシーポリシー" & vbLf & "Launched http://privacy.example/privacypolicy.htm" & vbLf, screens(1))
    End Sub

End Class
