' Holds one work's title and URL, which WorkShowPage shows as a GridView1 item.
Option Explicit On
Imports System

Public Class WorkInfo

    Public Property 作品名 As String
    Public Property URL As String

End Class
