' Handles mouse movement over the ribbon groups of the main MDI window, the scanner-manager button
' and the closing of that window. Most MouseMove handlers pass one fixed button, or every
' MDIFormButton inside the group under the mouse, to ToolTipOnDisabledMDIFormButtonInRibbonGroup.
' A disabled button gets no mouse events of its own, so the move over its group is used instead.
' The scanner button takes one document from a per-user spool folder, opens it and deletes it.
' Closing can ask for confirmation, then goes offline on a worker thread, unloads and ends the
' process.
Imports SeldeLin.ACD.Common.ARC
Imports SeldeLin.ACD.Common.ARC.Common

Imports SeldeLin.ACD.Common
Imports System.Windows.Threading
Imports System.Media
Imports System.IO
Imports System.ComponentModel

Partial Public Class MDIform
    Inherits System.Windows.Forms.Form
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Zero is the value any ProtokollTyp variable holds until it is set.
    ''' </summary>
    Public Enum ProtokollTyp
        none = 0
        Dokumentation = 1
        Verschieben = 2
    End Enum

    Private Sub RibbonGroup26_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RibbonGroup26.MouseMove
        ToolTipOnDisabledMDIFormButtonInRibbonGroup(BtnImageToolXSetzen)
    End Sub

    Private Sub RibbonGroup25_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RibbonGroup25.MouseMove
        ToolTipOnDisabledMDIFormButtonInRibbonGroup(BtnImageToolArchivieren)
    End Sub

    Private Sub RibbonGroup19_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RibbonGroup19.MouseMove
        ToolTipOnDisabledMDIFormButtonInRibbonGroup(BtnFotoMarkieren)
    End Sub

    Private Sub MDIform_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ToolTipOnDisabledMDIFormButtonInRibbonGroup(BtnFotoArchivieren)
    End Sub

    Private Sub RibbonGroup18_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RibbonGroup18.MouseMove
        ' Only when BtnFotoFreierButton1 is disabled is the helper called; an enabled button shows
        ' its own tooltip.
        If BtnFotoFreierButton1.Enabled And BtnFotoFreierButton1.Enabled And BtnFotoFreierButton1.Enabled Then

        Else
            ToolTipOnDisabledMDIFormButtonInRibbonGroup(BtnFotoFreierButton2)

        End If
    End Sub

    Private Sub RibbonGroup16_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RibbonGroup16.MouseMove
        ToolTipOnDisabledMDIFormButtonInRibbonGroup(BtnFotoArchivieren)
    End Sub

    Private Sub RibbonGroup24_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RibbonGroup24.MouseMove
        ToolTipOnDisabledMDIFormButtonInRibbonGroup(BtnDateienArchivieren)
    End Sub

    Private Sub RibbonGroup28_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RibbonGroup28.MouseMove
        ToolTipOnDisabledMDIFormButtonInRibbonGroup(BtnDateienMarkieren)
    End Sub


    Private Sub RibbonGroup36_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RibbonGroup36.MouseMove
        If BtnDateienFreierButton1.Enabled And BtnDateienFreierButton1.Enabled And BtnDateienFreierButton1.Enabled Then

        Else
            ToolTipOnDisabledMDIFormButtonInRibbonGroup(BtnFotoFreierButton2)

        End If
    End Sub

    ''' <summary>
    ''' The same for the groups whose buttons the modules disable: the tooltip of the disabled
    ''' button under the mouse is shown.
    ''' </summary>
    Private Sub RibbonGroup_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RibbonGroup1.MouseMove, RibbonGroup4.MouseMove, RibbonGroup6.MouseMove, RibbonGroup9.MouseMove, RibbonGroup11.MouseMove, RibbonGroup12.MouseMove, RibbonGroup21.MouseMove, RibbonGroup29.MouseMove, RibbonGroup31.MouseMove, RibbonGroup37.MouseMove
        ' OfType skips the group's other child controls, and Controls holds only direct children,
        ' so buttons nested deeper are not visited.
        For Each Schaltfläche As MDIFormButton In CType(sender, Control).Controls.OfType(Of MDIFormButton)()
            ToolTipOnDisabledMDIFormButtonInRibbonGroup(Schaltfläche)
        Next
    End Sub

    Private Sub BtnScannerManager_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnScannerManager.Click
        ' Looks in the Spool folder beside the executable, with a file name built from the current
        ' Windows user, for example ePrinter_anna for user anna.
        Dim myScannerManager As New ScannerManager(New IO.DirectoryInfo _
                                          (Path.Combine(Application.StartupPath, "Spool")),
                                               String.Format("ePrinter_{0}", Environment.UserName))

        ' With an empty spool nothing is opened or deleted.
        If myScannerManager.AnzahlDokumente() > 0 Then
            ScanModul.OpenFileFromFolder(myScannerManager.GetDoc().FullName)
            ' The file is deleted only after it has been opened, so the same spooled file cannot
            ' be picked up by a later click.
            File.Delete(myScannerManager.GetDoc().FullName)
        End If

        ' Runs whether or not a document was found.
        frmScannen.ScannerManagerLeer()
    End Sub

    Private Sub RgScannerManager_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RgScannerManager.MouseMove
        ToolTipOnDisabledMDIFormButtonInRibbonGroup(BtnScannerManager)
    End Sub

    Private Async Sub MDIform_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Einstellungen.Beenden_mit_Hinweis = True Then
            ' Cancel is set before any Await, while the event is still being raised, so answering
            ' No keeps the window open.
            If MessageBox.Show("Möchten Sie SeldeLin wirklich beenden?", "SeldeLin", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                e.Cancel = True
            Else
                ' GeheOffline runs on a thread-pool thread. DoUnload follows only after it
                ' completes, and End then stops the whole process at once.
                Await Task.Run(Sub() GeheOffline())
                DoUnload(False)
                End
            End If
        Else
            ' Without the confirmation setting, the window takes the same shutdown path with no
            ' question.
            Await Task.Run(Sub() GeheOffline())
            DoUnload(False)
            End
        End If

    End Sub

End Class
