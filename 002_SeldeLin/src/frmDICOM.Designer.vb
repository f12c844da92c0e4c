<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDICOM
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDICOM))
        Me.DICOM = New AxDICOMLib.AxDcmView()
        CType(Me.DICOM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DICOM
        '
        Me.DICOM.Enabled = True
        Me.DICOM.Location = New System.Drawing.Point(65, 67)
        Me.DICOM.Name = "DICOM"
        Me.DICOM.OcxState = CType(resources.GetObject("DICOM.OcxState"), System.Windows.Forms.AxHost.State)
        Me.DICOM.Size = New System.Drawing.Size(878, 601)
        Me.DICOM.TabIndex = 0
        '
        'frmDICOM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.Controls.Add(Me.DICOM)
        Me.Name = "frmDICOM"
        Me.ShowInTaskbar = False
        Me.Text = "frmDICOM"
        CType(Me.DICOM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DICOM As AxDICOMLib.AxDcmView
End Class
