Option Explicit On
Imports System.Data.SqlClient
Imports ItsV8Tools
Imports ItsAppBaseV30
Imports ItsCustomV30
Imports ItsControlsV30
Imports ItsSearchV30
Imports ItsEntityV30

Partial Public Class SKYM170F0
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The names and headcounts pair by their number suffix: 対象名1 goes with 対象人数1, and so on up to
    ''' 4. A name left unset stays Nothing.
    ''' </summary>
    Public Property 対象名1 As String
    Public Property 対象名2 As String
    Public Property 対象名3 As String
    Public Property 対象名4 As String
    ''' <summary>
    ''' Headcounts left unset read as 0, so an unset group cannot be told apart from a group with a
    ''' real count of zero.
    ''' </summary>
    Public Property 対象人数1 As Integer
    Public Property 対象人数2 As Integer
    Public Property 対象人数3 As Integer
    Public Property 対象人数4 As Integer
    ''' <summary>
    ''' Milk-free headcounts for groups 1 and 2. Those for groups 3 and 4 are declared in
    ''' SKYM170F0.画面イベント.vb, with their fields in SKYM170F0.vb.
    ''' </summary>
    Public Property 対象人数1_牛乳除去 As Integer
    Public Property 対象人数2_牛乳除去 As Integer
End Class
