' A Windows Forms window whose partial class declares its controls, per-slot counters, fixed-size
' Decimal tables and string fields, and handles teardown. The constructor builds the controls, and
' Dispose releases the component container before the base form cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ODRec
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets event handlers elsewhere in the class bind to these controls through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents Soft As System.Windows.Forms.Label
    Friend WithEvents MuteCB As System.Windows.Forms.CheckBox
    Friend WithEvents LastEventLbl As System.Windows.Forms.Label
    Friend WithEvents cmd_prev As System.Windows.Forms.Button
    Friend WithEvents cmd_next As System.Windows.Forms.Button
    Friend WithEvents cmd_play As System.Windows.Forms.Button
    Friend WithEvents TimeFrmtmm As System.Windows.Forms.CheckBox
    Friend WithEvents TimeFrmtHH As System.Windows.Forms.CheckBox
    Friend WithEvents TimePlus As System.Windows.Forms.Button
    Friend WithEvents TimeMinus As System.Windows.Forms.Button
    Friend WithEvents LoadModel As System.Windows.Forms.Button
    Friend WithEvents SaveModel As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog3 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents LogoBox As System.Windows.Forms.PictureBox
    Friend WithEvents SpeedCB As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Integer fields start at 0, so every counter begins at zero for each new form.
    ''' </summary>
    Private _counterLine As Integer
    Private _counterF1 As Integer
    Private _counterF2 As Integer
    Private _counterF3 As Integer
    Private _counterF4 As Integer
    Private _counterF5 As Integer
    Private _counterF6 As Integer
    Private _counterF7 As Integer
    Private _counterF8 As Integer
    Private _counterF9 As Integer

    ''' <summary>
    ''' VB array bounds are inclusive, so (10000, 4) gives 10001 rows of 5 Decimal columns, indices
    ''' 0 to 10000 and 0 to 4, all starting at 0.
    ''' </summary>
    Private _F1_Array(10000, 4) As Decimal
    Private _F2_Array(10000, 4) As Decimal
    Private _F3_Array(10000, 4) As Decimal
    Private _F4_Array(10000, 4) As Decimal
    Private _F5_Array(10000, 4) As Decimal
    Private _F6_Array(10000, 4) As Decimal
    Private _F7_Array(10000, 4) As Decimal
    Private _F8_Array(10000, 4) As Decimal
    Private _F9_Array(10000, 4) As Decimal

    Private _counterF1Action As Integer
    Private _counterF2Action As Integer
    Private _counterF3Action As Integer
    Private _counterF4Action As Integer
    Private _counterF5Action As Integer
    Private _counterF6Action As Integer
    Private _counterF7Action As Integer
    Private _counterF8Action As Integer
    Private _counterF9Action As Integer

    ''' <summary>
    ''' Holds 10001 strings, indices 0 to 10000, each Nothing until assigned.
    ''' </summary>
    Private _BDD(10000) As String


    Private _SeqStartTxt As String
    Private _SeqStartNb As Decimal

    Private _SeqStopTxt As String
    Private _SeqStopNb As Decimal

    Private _LastActionKey As String
    Private _LastActionLabel As String

    ''' <summary>
    ''' InitializeComponent creates the controls, so the WithEvents fields stay Nothing until it has
    ''' run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally ensures the base Dispose still runs if disposing the container throws.
        Try
            ' Managed components are released only on an explicit Dispose call, not from the
            ' finalizer, and only when a container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
