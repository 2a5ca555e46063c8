Option Explicit On

Imports System.Reflection
Imports Windows.UI.Xaml.Controls

''' <summary>
''' 設定チャームの「このアプリについて」に表示する、アプリ名・バージョン・制作者
''' </summary>
Public NotInheritable Class AboutControl
    Inherits UserControl

    Public Sub New()
        InitializeComponent()

        ' Reads all three texts from the metadata of the assembly that holds this control, so they
        ' follow the project's assembly title, version and company attributes.
        Dim info As Assembly = GetType(AboutControl).Assembly
        AppName.Text = info.GetCustomAttribute(Of AssemblyTitleAttribute)().Title
        AppVersion.Text = "バージョン " & info.GetName().Version.ToString()
        AppMaker.Text = "制作者 " & info.GetCustomAttribute(Of AssemblyCompanyAttribute)().Company
    End Sub

End Class
