' Presents actions for a spooled document that is stored per Windows user as
' Spool\NewFile_<user>.dat under the startup folder: open it in the main window's scan view, save
' it as PDF, e-mail it as a PDF, fax it, queue it for later scanning, or print it. Each action
' except printing and later scanning first checks a license flag. Each action except fax ends by
' closing the form. Closing deletes the spool file unless NoDelete is set, so each action must
' finish using the file before it calls Close.
Imports System.IO
Imports GdPicture12
Imports NLog
Imports SeldeLin.Common

Public Class frmEPrinter
    ''' <summary>
    ''' Set only by the fax button, so that the closing handler keeps the spool file for the fax
    ''' form that opens next.
    ''' </summary>
    Dim NoDelete As Boolean
    Private logger As Logger = LogManager.GetCurrentClassLogger()
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If LizenzEPrinter = False Then
            MsgBox("Sie besitzen keine gültige Lizenz, um diese Funktion auszuführen. Wenn Sie dieses Modul nutzen möchten, so wenden Sie sich bitte an Ihren Fachhändler oder direkt an unseren Vertrieb unter 01234 - 567 890")
            Exit Sub
        End If
        ' Reads the patient GDT file from a custom folder if one is configured, otherwise from
        ' GDT_<user> under the startup folder.
        If Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis_Aktiv Then
            Call GDT_Auswerten(Einstellungen.Benutzerdefiniertes_GDT_Verzeichnis & "\el_pat.gdt", False, True, False)
        Else
            Call GDT_Auswerten(Application.StartupPath & "\GDT_" & Environment.UserName & "\el_pat.gdt", False, True, False)
        End If

        ' Hides this form and shows the main window on its second ribbon tab. DoEvents lets the
        ' window draw before the Scannen view loads.
        Me.Visible = False
        MDIform.Show()
        MDIform.Ribbon.CurrentTabPage = MDIform.Ribbon.TabPages(1)
        Application.DoEvents()
        Call LoadForm(LoadFormNames.Scannen)

        ' The spool file must be opened before Close, because the closing handler deletes it.
        Call OpenFileFromFolder(Application.StartupPath & "\Spool\NewFile_" & Environment.UserName & ".dat")
        Close()

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If LizenzEPrinter = False Then
            MsgBox("Sie besitzen keine gültige Lizenz, um diese Funktion auszuführen. Wenn Sie dieses Modul nutzen möchten, so wenden Sie sich bitte an Ihren Fachhändler oder direkt an unseren Vertrieb unter 01234 - 567 890")
            Exit Sub
        End If

        Try
            MDIform.SaveFileDialog1.Filter = "PDF Datei (*.pdf)|*.pdf"
            ' Cancelling the dialog leaves the form open and keeps the spool file.
            If MDIform.SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
            If MDIform.SaveFileDialog1.FileName = "" Then Exit Sub
            Call CreatePDF(MDIform.SaveFileDialog1.FileName)
            If File.Exists(Application.StartupPath & "\Spool\NewFile_" & Environment.UserName & ".dat") Then
                File.Delete(Application.StartupPath & "\Spool\NewFile_" & Environment.UserName & ".dat")
            End If
            Close()
        Catch
            If File.Exists(Application.StartupPath & "\Spool\NewFile_" & Environment.UserName & ".dat") Then
                File.Delete(Application.StartupPath & "\Spool\NewFile_" & Environment.UserName & ".dat")
            End If
            Close()
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If LizenzEMail = False Then
            MsgBox("Sie besitzen keine gültige Lizenz, um diese Funktion auszuführen. Wenn Sie dieses Modul nutzen möchten, so wenden Sie sich bitte an Ihren Fachhändler oder direkt an unseren Vertrieb unter 01234 - 567 890")
            Exit Sub
        End If
        ' Writes the PDF to a fixed name in the Spool folder. Each e-mail send overwrites the
        ' previous attachment.
        Call CreatePDF(Application.StartupPath & "\Spool\PDF-Dokument.pdf")
        File.Delete(Application.StartupPath & "\Spool\NewFile_" & Environment.UserName & ".dat")
        Me.Visible = False
        Try
            Dim Mail As New frmeMailSend
            Mail.Visible = False
            ' The mail form is hidden until ShowDialog, which blocks until the user finishes. The
            ' PDF is added to its attachment list first.
            Mail.lstAttachments.Items.Add(Application.StartupPath & "\Spool\PDF-Dokument.pdf")
            Mail.ShowDialog()
            Mail.Dispose()
        Catch ex As Exception
            LogFile(ex, True, "")
        End Try
        Close()
    End Sub
    ''' <summary>
    ''' Converts the spool file into a PDF at OutPutFile, with one PDF page per image page.
    ''' Single-page images take the first branch. Multi-page TIFFs loop over pages 1 to the page
    ''' count, so a three-page TIFF selects and adds pages 1, 2 and 3. On any failed add, the status
    ''' is shown and the document and image are released without saving.
    ''' </summary>
    Private Sub CreatePDF(OutPutFile As String)
        Dim pdfOptions As New GdPicturePDF


        Dim gpImaging As New GdPictureImaging
        Dim gpPDF As New GdPicturePDF


        Dim TempFile As String = Application.StartupPath & "\Spool\NewFile_" & Environment.UserName & ".dat"

        gpImaging.TiffOpenMultiPageForWrite(False)

        Dim imageID As Integer = gpImaging.CreateGdPictureImageFromFile(TempFile)
        ' Create the PDF

        gpPDF.NewPDF()

        If gpImaging.TiffIsMultiPage(imageID) = False Then
            gpPDF.AddImageFromGdPictureImage(imageID, False, True)
            If gpPDF.GetStat <> GdPicture12.GdPictureStatus.OK Then
                MessageBox.Show(gpPDF.GetStat.ToString)
                gpPDF.CloseDocument()
                gpImaging.ReleaseGdPictureImage(imageID)
                Exit Sub
            End If
            ' DoEvents keeps the UI responsive while pages are added.
            Application.DoEvents()
            If gpPDF.SaveToFile(OutPutFile) <> GdPicture12.GdPictureStatus.OK Then
                MessageBox.Show(gpPDF.GetStat.ToString)
            End If
            gpPDF.CloseDocument()
            gpImaging.ReleaseGdPictureImage(imageID)

            Exit Sub
        End If


        ' TIFF pages are numbered from 1 here, so the loop runs from 1 up to the page count
        ' inclusive.
        For PageCounter As Integer = 1 To gpImaging.TiffGetPageCount(imageID)

            gpImaging.TiffSelectPage(imageID, PageCounter)

            gpPDF.AddImageFromGdPictureImage(imageID, False, True)
            If gpPDF.GetStat <> GdPicture12.GdPictureStatus.OK Then
                MessageBox.Show(gpPDF.GetStat.ToString)
                gpPDF.CloseDocument()
                gpImaging.ReleaseGdPictureImage(imageID)
                Exit Sub
            End If
            Application.DoEvents()
        Next
        ' Save errors are reported but do not stop cleanup. The document and image are released in
        ' either case.
        gpPDF.SaveToFile(OutPutFile)
        If gpPDF.GetStat <> GdPicture12.GdPictureStatus.OK Then
            MessageBox.Show(gpPDF.GetStat.ToString)
        End If

        gpPDF.CloseDocument()
        gpImaging.ReleaseGdPictureImage(imageID)

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If LizenzFax = False Then
            MsgBox("Sie besitzen keine gültige Lizenz, um diese Funktion auszuführen. Wenn Sie dieses Modul nutzen möchten, so wenden Sie sich bitte an Ihren Fachhändler oder direkt an unseren Vertrieb unter 01234 - 567 890")
            Exit Sub
        End If
        ' Keeps the spool file when this form closes, so the fax form can still read it.
        NoDelete = True
        frmFaxSenden.Show()
        Call Close()
    End Sub

    Private Sub frmEPrinter_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Deletion failures, for example a file still held by another process, are logged and do
        ' not stop the form from closing.
        If NoDelete = True Then Exit Sub
        If File.Exists(Application.StartupPath & "\Spool\NewFile_" & Environment.UserName & ".dat") = True Then
            Try
                File.Delete(Application.StartupPath & "\Spool\NewFile_" & Environment.UserName & ".dat")
            Catch ex As Exception
                logger.Error(ex.Message)
            End Try
        End If
    End Sub

    Private Sub cmdSpäterScannen_Click(sender As Object, e As EventArgs) Handles cmdSpäterScannen.Click
        Dim Pfad As String = Registrierung.aRegRead("Konfiguration", "ScanWatchDir")
        Dim NewFile As String = Daten.GetNewTempString & ".tif"
        Dim source As New IO.FileInfo(Application.StartupPath & "\Spool\NewFile_" & Environment.UserName & ".dat")
        Dim dest As New IO.FileInfo(Pfad & "\" & NewFile)
        ' Hands the spool file, numbered 1, to a ScannerManager built on the Spool folder and
        ' named ePrinter_<user>. The later Close deletes the spool file, so the manager must
        ' already have what it needs.
        Dim SaveFile As New ScannerManager(source.Directory, $"ePrinter_{Environment.UserName}")
        SaveFile.DokHinzufügen(New IO.FileInfo(source.FullName), 1)

        Call Me.Close()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Uses the shared imaging object. The image is released after the print dialog returns,
        ' whether or not the user printed.
        Dim imageID As Integer = oGdPictureImaging.CreateGdPictureImageFromFile(Application.StartupPath & "\Spool\NewFile_" & Environment.UserName & ".dat")
        oGdPictureImaging.PrintDialogFit(imageID)

        oGdPictureImaging.ReleaseGdPictureImage(imageID)
        Close()
    End Sub

    Private Sub frmEPrinter_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class
