' Part of the main form: declares menu, picture and context-menu controls, Win32 list-view message
' constants with two SendMessage declarations for messaging a list view directly, and form state
' fields; Dispose releases the designer's component container.
Imports System.Runtime.InteropServices
Imports System.ComponentModel


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnu_AlwRdID3 As ToolStripMenuItem
    Friend WithEvents picCOV As PictureBox
    Friend WithEvents ctx_mnu_picCOV As ContextMenuStrip
    Friend WithEvents ctx_mnu_OthFls As ToolStripComboBox
    Friend WithEvents mnu_opt_clipboard As ToolStripMenuItem
    Friend WithEvents mnu_opt_OCR As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator

    ''' <summary>
    ''' List-view messages are offsets from LVM_FIRST, so LVM_GETITEMW is &amp;H1000 + 75 =
    ''' &amp;H104B; the A and W pairs are the ANSI and Unicode forms.
    ''' </summary>
    Friend Const LVM_FIRST As Int32 = &H1000
    Friend Const LVM_GETITEMA As Int32 = LVM_FIRST + 5
    Friend Const LVM_GETITEMW As Int32 = LVM_FIRST + 75
    Friend Const LVM_SETITEMA As Int32 = LVM_FIRST + 6
    Friend Const LVM_SETITEMW As Int32 = LVM_FIRST + 76
    Friend Const LVM_SETEXTENDEDLISTVIEWSTYLE As Integer = LVM_FIRST + 54

    Friend Const LVIF_IMAGE As Int32 = &H2

    ''' <summary>
    ''' Sent through LVM_SETEXTENDEDLISTVIEWSTYLE, this flag lets sub-items display images.
    ''' </summary>
    Friend Const LVS_EX_SUBITEMIMAGES As Integer = &H2
    ''' <summary>
    ''' LVITEM goes ByRef so Windows can read or fill the marshalled structure; Auto selects the
    ''' ANSI or Unicode entry point.
    ''' </summary>
    Friend Declare Auto Function SendMessage Lib "User32.dll" _
    (ByVal hwnd As IntPtr, _
    ByVal msg As Int32, _
    ByVal wParam As IntPtr, _
    ByRef lParam As LVITEM) _
    As Int32
    ''' <summary>
    ''' Overload for messages whose wParam and lParam are plain integers, such as a style mask and
    ''' value.
    ''' </summary>
    Friend Declare Auto Function SendMessage Lib "User32.dll" _
    (ByVal hwnd As IntPtr, _
    ByVal msg As Int32, _
    ByVal wParam As Int32, _
    ByVal lParam As Int32) _
    As Int32

    'dirTreeView
    Dim WithEvents dirTrView As New clsCtrlDirTrView

    'tooltips
    Private ttPicCOV As New ToolTip

    Dim blnRenameComplete As Boolean

    Dim blnNOTIFIED As Boolean

    Private m_SortingColumn As ColumnHeader

    'Subclassed system menu
    Private WithEvents mobjSubclassedSystemMenu As SubclassedSystemMenu

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base Dispose runs even if releasing components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
