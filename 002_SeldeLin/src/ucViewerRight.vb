' Declares the designer half of a user control that arranges nine GdPicture viewers in a flow
' layout panel, with a navigation bar of labels and picture boxes, a raster bar panel and a
' context menu holding one item. The constructor builds these controls through InitializeComponent
' before the control is used. Dispose releases the components container and then the base control.
Imports System.Drawing.Printing
Imports GdPicture12
Imports Elegant.Ui
Imports Ionic.Zip
Imports System.Timers
Imports NLog

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucViewerRight
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Child controls are declared WithEvents so that handlers elsewhere in this partial class can
    ''' attach to their events with Handles clauses.
    ''' </summary>
    Friend WithEvents FlowPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Viewer1 As GdPicture12.GdViewer
    Friend WithEvents Viewer2 As GdPicture12.GdViewer
    Friend WithEvents Viewer3 As GdPicture12.GdViewer
    Friend WithEvents Viewer4 As GdPicture12.GdViewer
    Friend WithEvents Viewer5 As GdPicture12.GdViewer
    Friend WithEvents Viewer6 As GdPicture12.GdViewer
    Friend WithEvents Viewer7 As GdPicture12.GdViewer
    Friend WithEvents Viewer8 As GdPicture12.GdViewer
    Friend WithEvents Viewer9 As GdPicture12.GdViewer
    Friend WithEvents navBar As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents lblR9 As System.Windows.Forms.Label
    Friend WithEvents lblR6 As System.Windows.Forms.Label
    Friend WithEvents lblR4 As System.Windows.Forms.Label
    Friend WithEvents lblR3 As System.Windows.Forms.Label
    Friend WithEvents lblR2 As System.Windows.Forms.Label
    Friend WithEvents lblR1 As System.Windows.Forms.Label
    Friend WithEvents rasterBar As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuExtenderProvider1 As Elegant.Ui.ContextMenuExtenderProvider
    Friend WithEvents cMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DigitaleSignaturToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private LetztesRaster As Integer
    Private Seitenanzahl As Integer
    Private ViewerEins As Integer
    Private Kontrast As Boolean
    Private ClonedImage As Integer
    Dim LastHelligkeit As Integer
    Dim LastKontrast As Integer
    Dim Bearbeitet As Boolean
    Dim schreibeNotiz As Boolean
    Private RechteMaustastegedrückt As Boolean = False
    Private VideoVorhanden As Boolean
    Private LastFlag As String
    Private ControlName As String

    Private DoOCR As Boolean

    ''' <summary>
    ''' GetCurrentClassLogger names the logger after this class, so its output can be filtered by
    ''' class name; each control instance gets the logger when it is constructed.
    ''' </summary>
    Private logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components container
        ' throws.
        Try
            ' Managed components are released only on an explicit Dispose call; during
            ' finalization disposing is False and they are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
