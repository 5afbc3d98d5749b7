' Part of a Windows Forms window that holds its state fields, an MCI import and designer dispose
' logic, which frees the components container before the base form.
Partial Public Class Form2
    Inherits Form

    ''' <summary> 
    ''' 必需的设计器变量。
    ''' </summary> 
    Private components As System.ComponentModel.IContainer
    Private isFirstPostBack As Boolean = False
    Private T165Bool As Boolean = False
    Private SoundPlayer As New System.Media.SoundPlayer
    Private JiangXiangArr As String()
    Private JiangXiangListID As Integer
    Private JXEdit As Boolean
    Private ChouJiangHaoMaArr() As Object
    Private Q8IntLX As Integer
    Private MingDanUrl As String
    Private Music4Str, Music8Str, Music17Str, Music104Str, Music108Str As String
    Friend Shared Int_SmallSize As Integer = 2560
    Private Shared Int_SmallSize1 As Integer = 500
    ''' <summary>
    ''' Imports the ANSI MCI function, which sends a command string and writes any reply into the
    ''' given buffer of the given length.
    ''' </summary>
    Private Declare Function mciSendStringA Lib "winmm.dll" (ByVal lpstrCommand As String, ByVal lpstrReturnString As String, ByVal uReturnLength As Integer, ByVal hwndCallback As Integer) As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary> 
    ''' 清理所有正在使用的资源。
    ''' </summary> 
    ''' <param name="disposing">如果应释放托管资源，为 true；否则为 false。</param> 
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are freed only on explicit disposal, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if freeing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub


    Dim oOriginalRegion As Region = Nothing

    Private bFormDragging As Boolean = False ' is the form being dragged? 

End Class
