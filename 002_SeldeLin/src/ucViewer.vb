' Declares the designer-generated part of the ucViewer user control: a flow layout panel with nine
' GdPicture viewers, a navigation bar with labels and picture boxes, a raster bar panel and a
' context menu with text boxes and separators. Beside the controls it keeps integer, flag and
' string state fields. Disposal releases the designer's component container before handing off to
' the base control.
Imports System
Imports GdPicture12
Imports GdPicture12.GdPictureImaging
Imports System.Threading
Imports SeldeLin.Common
Imports AxVIDEOCAPXLib
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucViewer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base UserControl still disposes itself even if
        ' releasing the component container throws.
        Try
            ' components stays Nothing when the designer added no components, and disposing is
            ' False on the finalizer path, where managed objects must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents FlowPanel As System.Windows.Forms.FlowLayoutPanel
    ''' <summary>
    ''' WithEvents lets methods attach to these viewers' events through Handles clauses, and the
    ''' nine viewers are separate fields rather than an array.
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
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DigitaleSignaturToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Bild_Dokument_Text As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents Pdf_Dokument_Text As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Public fields can be read and written by any code that holds the control, with no
    ''' validation.
    ''' </summary>
    Public LetztesRaster As Integer

    Private Seitenanzahl As Integer

    Private ViewerEins As Integer

    Private Kontrast As Boolean
    Private ClonedImage As Integer

    Private LastHelligkeit As Integer
    Private LastKontrast As Integer
    Private Bearbeitet As Boolean
    Private schreibeNotiz As Boolean

    Public VideoVorhanden As Boolean
    ''' <summary>
    ''' Until they are assigned, the String fields are Nothing, and the numeric and Boolean fields
    ''' are zero and False.
    ''' </summary>
    Private LastFlag As String
    Private ControlName As String
    Private DoOCR As Boolean

    'Logger
End Class
