' Declares a form's controls and state fields and manages its lifetime: the constructor runs
' InitializeComponent to build the controls, and Dispose releases the component container before
' disposing the base form.
Imports System.IO.Ports
Imports System.Threading
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that any Handles clauses on these controls are attached automatically
    ''' whenever the field is assigned.
    ''' </summary>
    Friend WithEvents chkPto3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPto2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPto1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtPto8 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPto7 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPto6 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPto5 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPto4 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPto3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPto2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPto1 As System.Windows.Forms.TextBox
    Friend WithEvents lblPto1 As System.Windows.Forms.Label
    Friend WithEvents chkPTOActivateForm As System.Windows.Forms.CheckBox
    Friend WithEvents DeutschToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Visual Basic array bounds give the upper index, so this array holds 251 bytes (indices 0
    ''' through 250).
    ''' </summary>
    Public DataRecivedLPSString(250) As Byte
    Private EnableCounter As Byte
    Private MinProcent As Double
    ''' <summary>
    ''' With no As clause this field has type Object.
    ''' </summary>
    Private sysLanguage
    Private isconnected As Boolean
    Private strErrorList As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the container throws.
        Try
            ' Components are released only on an explicit Dispose call, and a container that is
            ' Nothing is skipped.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
