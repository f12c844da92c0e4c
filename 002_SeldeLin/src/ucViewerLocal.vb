' Declares the designer half of a user control that lays out nine GdPicture viewers in a flow
' panel, together with a navigation panel of labels and picture boxes, a raster bar, a context
' menu strip and a timer. The constructor builds these controls, and Dispose releases the
' designer's component container before the base control. Each child control is a WithEvents
' field, so any method with a Handles clause on one is wired up when that field is assigned. The
' private counters and flags at the end hold state for the control, and LocalImageID is public so
' outside code can reach it.
Imports SeldeLin.Common
Imports GdPicture12

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucViewerLocal
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' All WithEvents fields stay Nothing until InitializeComponent has run, so no code may touch a
    ''' child control before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base control is always disposed, even if disposing the
        ' component container throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone and only the base cleanup runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents FlowPanel As FlowLayoutPanel
    ''' <summary>
    ''' The nine viewers are separate fields rather than an array, so code that needs all of them
    ''' has to name each one.
    ''' </summary>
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
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents lblR9 As Label
    Friend WithEvents lblR6 As Label
    Friend WithEvents lblR4 As Label
    Friend WithEvents lblR3 As Label
    Friend WithEvents lblR2 As Label
    Friend WithEvents lblR1 As Label
    Friend WithEvents rasterBar As Panel
    Friend WithEvents ContextMenuExtenderProvider1 As Elegant.Ui.ContextMenuExtenderProvider
    Friend WithEvents cMenu As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents RotierenUm90ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents SpiegelnToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FreihandZeichnenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MarkierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RahmenZiehenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TextSchreibenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StempelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ErledigtToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WirdBearbeitetToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZuIhrerInformationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TestToolStripMenuItem As ToolStripSeparator
    Friend WithEvents PraxisStempelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LinieZeichnenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PfeilSetzenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LinealVerwendenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NixToolStripMenuItem As ToolStripSeparator
    Friend WithEvents KopierenInDieZwischenablageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExportierenAlsPDFToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PerEMailVersendenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HelligkeitKontrastÄndernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tmrVideo As Timer
    Friend WithEvents DokumentOderBildAnWordSendenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BearbeitenToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' These private fields start at 0, False or Nothing, and only code in this class can change
    ''' them.
    ''' </summary>
    Private LetztesRaster As Integer
    Private Seitenanzahl As Integer
    Private ViewerEins As Integer
    Private Kontrast As Boolean
    Private ClonedImage As Integer
    Private LastHelligkeit As Integer
    Private LastKontrast As Integer
    Private Bearbeitet As Boolean
    Private VideoVorhanden As Boolean
    Private LastFlag As String
    Private ControlName As String
    ''' <summary>
    ''' The bound 250 is an upper index, so the array holds 251 Integers, indices 0 through 250, and
    ''' every entry starts at 0.
    ''' </summary>
    Public LocalImageID(250) As Integer
    Private LocalImageIDTemp As Integer
End Class
