' Partial Windows Forms form class that declares its controls as WithEvents fields, builds them
' through InitializeComponent in its constructor, and releases its component container in Dispose.
' The private fields hold state shared by the form's handlers. These include one OLE DB command,
' data adapter, data set and two data views, created once per form instance and reused. The
' imports bring in OLE DB access, the Windows Media Player interop libraries, and the shared
' members of System.Reflection.Assembly, which can then be called without qualification.
Imports System.Data.OleDb
Imports System.Reflection.Assembly
Imports AxWMPLib
Imports WMPLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's own cleanup run even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose call, not during finalization
            ' when disposing is False, and only if a container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing the same flag lets the base Form apply the same managed-versus-finalizer
            ' distinction to its own resources.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in the class attach to these controls with Handles clauses, and
    ''' assigning a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents list2zhishiname As System.Windows.Forms.ListBox
    Friend WithEvents cmd2alterzhishi As System.Windows.Forms.Button
    Friend WithEvents list2zhishicount As System.Windows.Forms.ListBox
    Friend WithEvents list2kaoshifenshu As System.Windows.Forms.ListBox
    Friend WithEvents cmd2allwancheng As System.Windows.Forms.Button
    Friend WithEvents cmd2redo As System.Windows.Forms.Button
    Friend WithEvents grpdancizuoye As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents list2danci As System.Windows.Forms.ListBox
    Friend WithEvents cmd2beizhuchaxun As System.Windows.Forms.Button
    Friend WithEvents txt2beizhu As System.Windows.Forms.TextBox
    Friend WithEvents list2beizhu As System.Windows.Forms.ListBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents grplishizongji As System.Windows.Forms.GroupBox
    Friend WithEvents lbllishisum As System.Windows.Forms.Label
    Friend WithEvents lstlishcount As System.Windows.Forms.ListBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents txt2zhishishou As System.Windows.Forms.TextBox
    Friend WithEvents grpsuijichaxun As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lstsuijichaxun As System.Windows.Forms.ListBox
    Friend WithEvents cmdsuijichaxun As System.Windows.Forms.Button
    Friend WithEvents txt2suijichaxun As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblquery As System.Windows.Forms.Label
    Friend WithEvents txtquery As System.Windows.Forms.TextBox
    Friend WithEvents cmdquery As System.Windows.Forms.Button
    Friend WithEvents grpzhishirudang As System.Windows.Forms.GroupBox
    Friend WithEvents grpzuoyebeizhu As System.Windows.Forms.GroupBox
    Friend WithEvents txtzuoyebeizhu As System.Windows.Forms.TextBox
    Friend WithEvents cmdzuoyebeizhusave As System.Windows.Forms.Button
    Friend WithEvents cmd1clear As System.Windows.Forms.Button
    Friend WithEvents lbldancino As System.Windows.Forms.Label
    Friend WithEvents listdancino As System.Windows.Forms.ListBox
    Friend WithEvents lbldanciyes As System.Windows.Forms.Label
    Friend WithEvents listdanciyes As System.Windows.Forms.ListBox
    Friend WithEvents grp1about2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdb1inzhishidian As System.Windows.Forms.RadioButton
    Friend WithEvents rdb1instudent As System.Windows.Forms.RadioButton
    Friend WithEvents cmd1query1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grp1about3 As System.Windows.Forms.GroupBox
    Friend WithEvents grp1about1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdb1shoolworkstudent As System.Windows.Forms.RadioButton
    Friend WithEvents rdb1schoolworkrecord As System.Windows.Forms.RadioButton
    Friend WithEvents cmd1zuoyedaochu As System.Windows.Forms.Button
    Friend WithEvents rdb1Excelfile As System.Windows.Forms.RadioButton
    Friend WithEvents rdb1txtfile As System.Windows.Forms.RadioButton
    Friend WithEvents cmd1export1 As System.Windows.Forms.Button
    Friend WithEvents cmd1zhishitotall As System.Windows.Forms.Button
    Friend WithEvents cmdgoact As System.Windows.Forms.Button

    '**********日期：2009/7/12*****************
    '*************功能**************************
    ' MS ACCESS绑定数据
    '********************************************
    Dim dv As New DataView
    ''' <summary>
    ''' Integer fields start at 0 and String fields at Nothing until a handler assigns them, so
    ''' readers must allow for those defaults.
    ''' </summary>
    Private oldindex As Integer
    Private oldname As String
    Private oldzuoye As String '控制作业表单中数据随选中的学生而变化 ''2009.5.11
    Private oldzuoyeindex As Integer

    ''' <summary>
    ''' The control fields are declared without New, so they stay Nothing until assigned; the
    ''' constructor's only step is the InitializeComponent call.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Private isupdown As Integer
    Private lishistring As String
    Private nochulistring As String
    Private zhishilist As String
    Private oldzhishi As String
    Private nogengxin As Integer
    Private kg As Integer
    Private zhucecount As Integer
    Private isadd As Integer
    ''' <summary>
    ''' Declared without bounds, nolist, listlishisum and oldrecord stay Nothing until assigned or
    ''' ReDimmed, so reading Length or an element first throws.
    ''' </summary>
    Private nolist() As String
    Private listlishisum() As String
    ''' <summary>
    ''' Field initializers run when the form is constructed, before InitializeComponent, so the
    ''' command, adapter, data set and views always exist, with one shared instance of each.
    ''' </summary>
    Dim cmd As New OleDbCommand '为Access数据库中选择记忆的知识点
    Dim da As New OleDbDataAdapter
    Dim ds As New DataSet
    Dim dv1 As New DataView
    Private zhishidangan() As String '用于安装完成后，给程序中的变量zhishi赋值到档案库，安全库初始化
    Private controlflag As String

    Private oldrecord() As String

End Class
