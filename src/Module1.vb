' Holds PageFlag, which MainPage's back button reads to choose its action.
Imports Windows.UI.Xaml.Controls

Module Module1
    Public PageFlag As Boolean = False  '初期値はFalse
End Module
