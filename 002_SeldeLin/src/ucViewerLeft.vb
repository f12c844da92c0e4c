' Declares the designer-managed parts of the ucViewerLeft user control: a flow panel, nine
' GdPicture viewers, a navigation panel with labels and picture boxes, a raster panel, and a
' context menu with one item. It also holds private state fields and a logger. The constructor
' builds the child controls, and Dispose releases the component container before the base control
' cleans up. Because the controls are declared WithEvents, handlers anywhere in the partial class
' can bind to them with Handles clauses.
Imports NLog
Imports AxVIDEOCAPXLib

Imports GdPicture12


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucViewerLeft
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' InitializeComponent assigns the WithEvents fields, so they stay Nothing until it has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base control is still disposed if disposing the container
        ' throws.
        Try
            ' On the finalizer path (disposing False) managed components are skipped, and
            ' components is Nothing when no container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents FlowPanel As FlowLayoutPanel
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
    Friend WithEvents DigitaleSignaturToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' These state fields start at their defaults (0, False, Nothing).
    ''' </summary>
    Private LetztesRaster As Integer
    Private Seitenanzahl As Integer
    Private ViewerEins As Integer
    Private Kontrast As Boolean
    Private ClonedImage As Integer
    Private LastHelligkeit As Integer
    Private LastKontrast As Integer
    Private Bearbeitet As Boolean
    Private schreibeNotiz As Boolean
    Private RechteMaustastegedrückt As Boolean = False
    Private VideoVorhanden As Boolean
    Private LastFlag As String
    Private ControlName As String
    Private DoOCR As Boolean

    ''' <summary>
    ''' GetCurrentClassLogger names the logger after this class, and since the field is not Shared
    ''' each control instance gets its own reference.
    ''' </summary>
    Private logger As Logger = LogManager.GetCurrentClassLogger

End Class
