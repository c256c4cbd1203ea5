' Holds the designer-side half of a Windows Forms window: the WithEvents control fields, a set of
' private state fields, disposal of the designer's component container, and the STA entry point.
' The entry point starts the message loop on the form's default instance.
Imports System.Threading
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DeDupe3Interface
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's disposal run even if releasing the component container
        ' throws.
        Try
            ' The container is released only on explicit disposal (disposing True), not during
            ' finalization, and only when one was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents lblFileCountDupeFinalizeError As System.Windows.Forms.Label
    Friend WithEvents lblNoFolderSett As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblWorkPath As System.Windows.Forms.Label
    Friend WithEvents txtDupeRoot As System.Windows.Forms.Label
    Friend WithEvents txtWorkRoot As System.Windows.Forms.Label
    Friend WithEvents chkShowHash As System.Windows.Forms.CheckBox
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    ''' <summary>
    ''' These six fields are DataGridView text columns, so code can reach each column by name.
    ''' </summary>
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Original As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Duplicate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Action As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MoveTo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Hash As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' These plain private fields start at their default values (zero, False or Nothing) until
    ''' something assigns them.
    ''' </summary>
    Private iDupeAction As Integer
    Private iNumFolders As Integer
    Private iInclExcl As Integer
    Private sFolders As String()
    Private sSkipList As String
    Private oDeduper As DeDuper.Dedupe
    Private DAction As List(Of RadioButton)
    Private DInclExcl As List(Of RadioButton)
    Private ButtonList As List(Of Button)
    Private bRunning As Boolean
    Private bSubFoldersPopulated As Boolean
    Private bCentralSelected As Boolean
    Private sUseAlgo As String
    Private lstNavPanels As List(Of Button)
    Private ExtList As ArrayList
    Private oldloc As Point
    Private oldcur As Point
    Private DraggingStart As Boolean
    Private LogGridIsUpdating As Boolean
    Private bShowHashColumn As Boolean

    ''' <summary>
    ''' Windows Forms needs the UI thread in a single-threaded apartment.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        ' My.Forms creates the default instance on first access. Application.Run shows it and
        ' blocks until it closes.
        Application.Run(My.Forms.DeDupe3Interface)
    End Sub
End Class
