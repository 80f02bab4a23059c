' Defines part of a Windows Forms window that holds buttons, a text box and a label, creates OleDb
' command, adapter, dataset and view objects once per form instance, and releases its designer
' components on disposal.
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdzuoyebeizhusave As System.Windows.Forms.Button
    Friend WithEvents txtbeizhu As System.Windows.Forms.TextBox
    Friend WithEvents cmdrename As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmd1examexport As System.Windows.Forms.Button
    Friend WithEvents cmd1del As System.Windows.Forms.Button

    Dim cmd As New OleDbCommand
    Dim da As New OleDbDataAdapter
    Dim ds As New DataSet
    Dim dv As New DataView
    Dim oldindex As Integer
    ''' <summary>
    ''' junfenflag starts at 1 rather than the Byte default of 0.
    ''' </summary>
    Dim junfenflag As Byte = 1

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's disposal run even if disposing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
