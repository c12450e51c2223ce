' Declares the controls, shared fields and lifetime handling of the epicrisis form. The
' constructor builds the controls through InitializeComponent, the public fields carry data and
' settings that other code reads and writes, and Dispose releases the component container before
' handing off to the base form.
Imports System.IO
Imports System.Threading
Imports Microsoft.Office.Interop

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormEpicrisis
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles attach to these controls, and assigning a new
    ''' object to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents LabelLoad As System.Windows.Forms.Label
    Friend WithEvents ButtonExportProduktEpicris As System.Windows.Forms.Button
    Friend WithEvents CheckBoxSerch As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxSearh As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSearh1 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents LoadPanel As System.Windows.Forms.Panel
    Friend WithEvents TrackBarDisp As System.Windows.Forms.TrackBar
    Friend WithEvents LabelDisp As System.Windows.Forms.Label
    Friend WithEvents PanelPacient As System.Windows.Forms.Panel
    Friend WithEvents PanelEpic As System.Windows.Forms.Panel
    Friend WithEvents ButtonPatientenauswahl As System.Windows.Forms.Button
    Friend WithEvents ProgressBarWork As System.Windows.Forms.ProgressBar
    Friend WithEvents Labelinfo As System.Windows.Forms.Label
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents LabelGroup As System.Windows.Forms.Label
    Friend WithEvents Button_Date_Selected As System.Windows.Forms.Button
    Friend WithEvents Timerword As System.Windows.Forms.Timer
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ButtonDeleteItems As System.Windows.Forms.Button
    Friend WithEvents ButtonVorschau As System.Windows.Forms.Button
    Friend WithEvents ComboBoxDate As System.Windows.Forms.ComboBox
    Friend WithEvents LabelText As System.Windows.Forms.Label
    Friend WithEvents ButtonDeleteSelectedDate As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonCancelDelete As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel

    Public TempProcess As Object
    ''' <summary>
    ''' DGood and DNorm hold the same values as SDGood and SDNorm, once as numbers boxed in Object
    ''' and once as text, so a change to one needs the matching change to the other.
    ''' </summary>
    Private DGood As Object = 0.425
    Private DNorm As Object = 0.75
    Private SDGood As Object = "0.425"
    Private SDNorm As Object = "0.75"
    Public TTFount As Object = 6
    Public Stolbec As Object = 1
    Public BefoMod As String = ""
    Private path As Object
    Private sw As StreamWriter
    Public PdfRow As Object = 40
    Public Soft_Version As String
    ''' <summary>
    ''' VB array bounds are inclusive, so DataMass has 100000 rows of 7 columns (indices 0 to 6) and
    ''' FullGrpMass has 100000 rows of 2 columns, both allocated when the form is constructed.
    ''' </summary>
    Public DataMass(99999, 6) As Object
    Public FullGrpMass(99999, 1) As String
    Public lenmass As Object
    Public lenGrpMass As Object
    Public ActivePacient As Object
    Public MyTableWord As Word.Table
    Public FlagErrorAdd As Object = False

    ''' <summary>
    ''' InitializeComponent must run first so the control fields exist before any other code touches
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose, when disposing is True, and are
            ' skipped when the container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
