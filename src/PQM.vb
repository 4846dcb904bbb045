Imports System.Drawing.Printing
Imports System.Printing
Imports System.Timers
Imports System.Environment
Imports Microsoft.Win32
Imports PrinterQueueWatch
Imports System.configuration
Imports System.Net.Mail

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PQM
    Inherits System.Windows.Forms.Form

    Public AutoQueueCheck As Integer = 0    '   Backup Printer Counter
    ''' <summary>
    ''' Column indexes start at 0, so -1 matches no column and marks that none has been chosen yet.
    ''' </summary>
    Public sortColumn As Integer = -1       '   Sorting column device
    Public ReportAdmin As Boolean = False   '   Global variable used for Admin settings
    Public FirstJob As Boolean = True       '   Variable used to load jobs 
'   The following 3 constants are values passed by the DOCUMENTPROPERTIES function
'   in the winspool.drv DLL.  They indicate what mode to use to display the
'   device-specific dialog.
    Const DM_IN_BUFFER As Integer = 8
    ''' <summary>
    ''' These flags are separate bits and are combined with Or. For example, DM_IN_BUFFER Or
    ''' DM_OUT_BUFFER Or DM_IN_PROMPT = 8 + 2 + 4 = 14, which merges the input DEVMODE, shows the
    ''' dialog and writes the result to the output buffer.
    ''' </summary>
    Const DM_OUT_BUFFER As Integer = 2
    ''' <summary>
    ''' With this bit set the call shows the driver dialog and returns IDOK or IDCANCEL instead of a
    ''' size, so a cancel has to leave the earlier settings in place.
    ''' </summary>
    Const DM_IN_PROMPT As Integer = 4

    Private components As System.ComponentModel.IContainer

'   These declarations are for the functions exposed by the kernel32.dll
'   and winspool.drv DLLs we are using.
    Private Declare Auto Function GlobalLock Lib "kernel32.dll" (ByVal handle As IntPtr) As IntPtr
    ''' <summary>
    ''' GlobalLock turns a movable HGLOBAL, such as a DEVMODE handle, into a pointer. That pointer
    ''' is valid only until the matching GlobalUnlock, and each lock needs exactly one unlock.
    ''' </summary>
    Private Declare Auto Function GlobalUnlock Lib "kernel32.dll" (ByVal handle As IntPtr) As Integer
    ''' <summary>
    ''' Free a handle only after its last unlock. It returns IntPtr.Zero on success and the same
    ''' handle on failure, so a non-zero result means the memory is still allocated.
    ''' </summary>
    Private Declare Auto Function GlobalFree Lib "kernel32.dll" (ByVal handle As IntPtr) As IntPtr
    ''' <summary>
    ''' Auto marshals pDeviceName as Unicode on current Windows and binds to DocumentPropertiesW.
    ''' With fMode 0 and a zero output pointer it returns the size in bytes of the DEVMODE buffer to
    ''' allocate, and a negative result means failure, so check it before allocating.
    ''' </summary>
    Private Declare Auto Function DocumentProperties Lib "winspool.drv" (ByVal hWnd As IntPtr, ByVal hPrinter As IntPtr, ByVal pDeviceName As String, ByVal pDevModeOutput As IntPtr, ByVal pDevModeInput As IntPtr, ByVal fMode As Integer) As Integer

    ''' <summary>
    ''' Every control field stays Nothing until InitializeComponent runs, so any code that reads
    ''' them has to come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
