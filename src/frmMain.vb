' Main window's partial class: it frees its designer component container on disposal and declares
' the menu, emblem list, preview and colour-picking controls. It also holds the state the rest of
' the form works from: a config file path and tracing-tool paths under the startup folder, a
' cookie container, headers and a timeout for web requests, and a crew list. Native functions for
' sending window messages and reading screen pixels are declared at the end.
Imports System.Net

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if releasing the component container
        ' throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left untouched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuPublish As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuPresets As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnPresetDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPresetHighDetail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnRefreshEmblems As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuActivate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPresetSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPresetMediumDetail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPresetLowDetail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents lstEmblems As System.Windows.Forms.ListView
    Friend WithEvents lblLoggedInUser As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents picPreview As System.Windows.Forms.PictureBox
    Friend WithEvents grpBackgroundColor As System.Windows.Forms.GroupBox
    Friend WithEvents chkBackgroundColor As System.Windows.Forms.CheckBox
    Friend WithEvents picBackgroundColor As System.Windows.Forms.PictureBox
    Friend WithEvents txtHTMLColor As System.Windows.Forms.TextBox
    Friend WithEvents btnGrabColor As System.Windows.Forms.Button
    Friend WithEvents btnPickColor As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnPreview As System.Windows.Forms.Button

#Region "Definition"
    Public ReadOnly strIni As String = Application.StartupPath & "\config.ini"
    Private ReadOnly autotraceDIR As String = IO.Path.Combine(Application.StartupPath, "autotrace")
    ''' <summary>
    ''' Field initializers run in declaration order, so autotraceDIR is already set here; with
    ''' startup folder C:\App this gives C:\App\autotrace\autotrace.exe.
    ''' </summary>
    Private ReadOnly autotraceEXE As String = autotraceDIR & "\autotrace.exe"
    Private ReadOnly tmpFile As String = autotraceDIR & "\tmp.svg"
    ''' <summary>
    ''' No initializer, so it stays Nothing until something assigns a container.
    ''' </summary>
    Private AccountCookie As CookieContainer
    Private headers As New Net.WebHeaderCollection
    Private strUserAgent As String = "Mozilla/5.0 (compatible; MSIE 10.0; Windows NT 6.1; WOW64; Trident/6.0)"
    Private Const intTimeout As Integer = 30000
    ''' <summary>
    ''' Starts as an empty list, not Nothing, so it can be added to or enumerated straight away.
    ''' </summary>
    Public Crews As New List(Of RockstarSocialClub.Crew)
#End Region

#Region "Initialization"

    ''' <summary>
    ''' Numeric value of the Windows WM_SHOWWINDOW message, ready to pass to SendMessage.
    ''' </summary>
    Private Const WM_SHOWWINDOW As Integer = &H18

    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region "Form Events"

    Private m_loaded As Boolean

#End Region

#Region "Preset Handling"

    Private Const PresetPrefix As String = "preset_"

#End Region

    <Runtime.InteropServices.DllImport("user32.dll")>
    Public Shared Function SendMessage(hWnd As IntPtr, msg As Integer, wParam As IntPtr, lParam As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Accepts the web service's certificate; frmMain_Load installs this as the process-wide callback.
    ''' </summary>
    Private Function ValidateCallback(sender As Object, certificate As System.Security.Cryptography.X509Certificates.X509Certificate, chain As System.Security.Cryptography.X509Certificates.X509Chain, sslPolicyErrors As Net.Security.SslPolicyErrors) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' GetDC returns a device-context handle that has to be handed back through ReleaseDC; GetPixel
    ''' reads one pixel's colour from such a context, and handles here are declared as 32-bit
    ''' Integers.
    ''' </summary>
    Private Declare Function GetDC Lib "user32" (ByVal hwnd As Integer) As Integer
    Private Declare Function ReleaseDC Lib "user32" (ByVal hwnd As Integer, ByVal hdc As Integer) As Integer
    Private Declare Function GetPixel Lib "gdi32" (ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer) As Integer

End Class
