Imports System.Runtime.InteropServices

''' <summary>
''' Adds "About..." and "Options..." to a window's system menu and raises LaunchAbout or
''' LaunchOptions when one is chosen. Where the Win32 menu calls do not exist, nothing is attached.
''' </summary>
Public Class SubclassedSystemMenu
    Inherits NativeWindow

    Public Event LaunchAbout()
    Public Event LaunchOptions()

    Private Const WM_SYSCOMMAND As Integer = &H112
    Private Const MF_STRING As Integer = &H0
    Private Const MF_SEPARATOR As Integer = &H800
    ''' <summary>
    ''' WndProc matches the WParam of WM_SYSCOMMAND against these two ids, so they must stay
    ''' distinct and match the ids passed to AppendMenu.
    ''' </summary>
    Private Const IDM_ABOUT As Integer = 1000
    Private Const IDM_OPTIONS As Integer = 1001

    Private Declare Auto Function GetSystemMenu Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal bRevert As Boolean) As IntPtr
    Private Declare Auto Function AppendMenu Lib "user32.dll" (ByVal hMenu As IntPtr, ByVal uFlags As Integer, ByVal uIDNewItem As Integer, ByVal lpNewItem As String) As Boolean

    Public Sub New(ByVal intHandle As Integer)
        Try
            ' Passing False returns the window's current system menu so it can be edited, rather
            ' than restoring the default menu.
            Dim hMenu As IntPtr = GetSystemMenu(New IntPtr(intHandle), False)
            AppendMenu(hMenu, MF_SEPARATOR, 0, Nothing)
            AppendMenu(hMenu, MF_STRING, IDM_ABOUT, "About...")
            AppendMenu(hMenu, MF_STRING, IDM_OPTIONS, "Options...")
            ' The window is hooked only after all three appends run without throwing. When an
            ' entry point is missing, this step is skipped, so neither event is ever raised.
            AssignHandle(New IntPtr(intHandle))
        Catch ex As EntryPointNotFoundException
        Catch ex As DllNotFoundException
        End Try
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = WM_SYSCOMMAND Then
            ' Both handled commands return without calling the base, so the default system-command
            ' handling never sees them. Every other message falls through to it.
            If m.WParam.ToInt32 = IDM_ABOUT Then
                RaiseEvent LaunchAbout()
                Return
            ElseIf m.WParam.ToInt32 = IDM_OPTIONS Then
                RaiseEvent LaunchOptions()
                Return
            End If
        End If
        MyBase.WndProc(m)
    End Sub

End Class
