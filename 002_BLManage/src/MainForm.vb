' Holds part of the main window's class: a Kernel32 FormatMessage import that turns system error
' codes into text, the disposal of designer-created components, and the fields for the form's
' menus, buttons, timer, background workers, file dialog and list view.
Imports System.Media
Imports System.Text
Imports System.Threading
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports ixnono.sy
Imports ixnono.mb

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed as dwFlags so FormatMessage takes its text from the system message table rather than
    ''' from lpSource.
    ''' </summary>
    Public Const FORMAT_MESSAGE_FROM_SYSTEM As Integer = &H1000

    ''' <summary>
    ''' Writes the message for dwMessageId into lpBuffer, at most nSize characters, and returns the
    ''' number of characters written, or zero when the lookup fails; the StringBuilder needs at
    ''' least nSize capacity.
    ''' </summary>
    <DllImport("Kernel32.dll")> Public Shared Function FormatMessage( _
    ByVal dwFlags As Integer, _
    ByRef lpSource As IntPtr, _
    ByVal dwMessageId As UInt32, _
    ByVal dwLanguageId As Integer, _
    ByVal lpBuffer As StringBuilder, _
    ByVal nSize As Integer, _
    ByRef Arguments As IntPtr) As Integer
    End Function

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Components are released only when disposing is True, meaning Dispose was called from code
    ''' rather than from the finalizer, when managed objects may already be gone; the base call must
    ''' still run either way to free the window handle.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private disableProtectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private enableProtectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private backgroundWorker2 As System.ComponentModel.BackgroundWorker
    Private regConfToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private changeIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private openFileDialog1 As System.Windows.Forms.OpenFileDialog
    Private reloadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private relockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private unlockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private decryptToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private encryptToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private unLockModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private contextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Private backgroundWorker1 As System.ComponentModel.BackgroundWorker
    Private ma As MenuStripAnimation

    Private バージョン情報AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private xxx() As EvalLic

    ''' <summary>
    ''' Dim at class level makes these fields Private, like the ones declared above.
    ''' </summary>
    Dim contextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Dim OrgTitleText As String

    Private button6 As System.Windows.Forms.Button
    Private button5 As System.Windows.Forms.Button
    Private timer1 As System.Windows.Forms.Timer
    Private button4 As System.Windows.Forms.Button
    Private button3 As System.Windows.Forms.Button
    Private button2 As System.Windows.Forms.Button
    Private button1 As System.Windows.Forms.Button
    Private columnHeader4 As System.Windows.Forms.ColumnHeader
    Private columnHeader3 As System.Windows.Forms.ColumnHeader
    Private columnHeader2 As System.Windows.Forms.ColumnHeader
    Private columnHeader1 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' The four column headers above belong to this list view.
    ''' </summary>
    Private listViewEx1 As ListViewEx
End Class
