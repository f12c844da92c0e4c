' On load the form sets up the three favourite buttons from the scanner settings and lists the
' first favourite's folder, or My Documents if that favourite has none. LadeVerzeichnis is the
' only place that fills txtVerzeichnis and the file list, and favourites, the folder dialog and
' the initial load all go through it. The import joins txtVerzeichnis with each chosen name,
' passes every full path to ScanModul.OpenFileFromFolder and then closes the form.
Imports System.IO

''' <summary>
''' Importiert Dokumente aus einem Verzeichnis in das Scan-Modul (ScanModul.OpenFileFromFolder).
''' Die drei Favoriten der Scanner-Einstellungen öffnen ihr Verzeichnis; je nach Einstellung
''' werden alle Dateien des Verzeichnisses oder nur die gewählte übernommen.
''' </summary>
Public Class frmScannenImport

    ''' <summary>
    ''' Compared with the lower-cased extension including its dot, so "Brief.PDF" is listed; files
    ''' with any other extension never appear.
    ''' </summary>
    Private ReadOnly Endungen() As String = {".pdf", ".tif", ".tiff", ".dat", ".png", ".bmp", ".jpg", ".jpeg"}

    Private Sub frmScannenImport_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        FavoritZeigen(btnFavorit1, Einstellungen.Scanner_ImportFavorit1_Bezeichnung, Einstellungen.Scanner_ImportFavorit1_Verzeichnis)
        FavoritZeigen(btnFavorit2, Einstellungen.Scanner_ImportFavorit2_Bezeichnung, Einstellungen.Scanner_ImportFavorit2_Verzeichnis)
        FavoritZeigen(btnFavorit3, Einstellungen.Scanner_ImportFavorit3_Bezeichnung, Einstellungen.Scanner_ImportFavorit3_Verzeichnis)
        If Einstellungen.Scanner_Beim_Datei_Import_Alle_Dateien_Importieren Then
            lblHinweis.Text = "Es werden alle Dateien des Verzeichnisses importiert."
        Else
            lblHinweis.Text = "Es wird die ausgewählte Datei importiert."
        End If
        If Einstellungen.Scanner_ImportFavorit1_Verzeichnis <> "" Then
            LadeVerzeichnis(Einstellungen.Scanner_ImportFavorit1_Verzeichnis)
        Else
            LadeVerzeichnis(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
        End If
    End Sub

    ''' <summary>Ein Favorit ohne Verzeichnis bleibt ausgeblendet; ohne Beschriftung zeigt er das Verzeichnis.</summary>
    Private Sub FavoritZeigen(ByVal Schaltfläche As Elegant.Ui.Button, ByVal Bezeichnung As String, ByVal Verzeichnis As String)
        Schaltfläche.Visible = Verzeichnis <> ""
        If Not Schaltfläche.Visible Then Exit Sub
        ' btnFavorit_Click reads the folder back from Tag; hidden buttons are never given one.
        Schaltfläche.Tag = Verzeichnis
        ' Trimming the trailing separator first makes "C:\Scans\" show as "Scans" instead of an
        ' empty caption.
        Schaltfläche.Text = If(Bezeichnung <> "", Bezeichnung, Path.GetFileName(Verzeichnis.TrimEnd("\"c, "/"c)))
    End Sub

    Private Sub LadeVerzeichnis(ByVal Verzeichnis As String)
        txtVerzeichnis.Text = Verzeichnis
        lstDateien.Items.Clear()
        ' A folder that does not exist still appears in the text box with an empty list, so the
        ' folder dialog opens there next.
        If Verzeichnis = "" OrElse Not Directory.Exists(Verzeichnis) Then Exit Sub
        ' Sorting by name sets the list order, which is also the import order when all files are
        ' imported.
        For Each Datei As FileInfo In New DirectoryInfo(Verzeichnis).GetFiles().OrderBy(Function(f) f.Name)
            If Endungen.Contains(Datei.Extension.ToLower()) Then lstDateien.Items.Add(Datei.Name)
        Next
        ' Preselecting the first file lets single-file import work without a click.
        If lstDateien.Items.Count > 0 Then lstDateien.SelectedIndex = 0
    End Sub

    Private Sub btnFavorit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFavorit1.Click, btnFavorit2.Click, btnFavorit3.Click
        LadeVerzeichnis(CStr(CType(sender, Control).Tag))
    End Sub

    Private Sub btnVerzeichnis_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnVerzeichnis.Click
        FolderBrowserDialog1.SelectedPath = txtVerzeichnis.Text
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then LadeVerzeichnis(FolderBrowserDialog1.SelectedPath)
    End Sub

    Private Sub btnImportieren_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImportieren.Click
        Dim Dateien As New List(Of String)
        If Einstellungen.Scanner_Beim_Datei_Import_Alle_Dateien_Importieren Then
            ' In all-files mode the selection is ignored, and every listed file is imported in
            ' list order.
            Dateien.AddRange(lstDateien.Items.Cast(Of String))
        ElseIf lstDateien.SelectedItem IsNot Nothing Then
            Dateien.Add(CStr(lstDateien.SelectedItem))
        End If
        If Dateien.Count = 0 Then
            MsgBox("Bitte wählen Sie eine Datei aus.")
            Exit Sub
        End If
        ' The form is hidden before the loop, so it is out of view while ScanModul works through
        ' the files; it is closed afterwards.
        Me.Visible = False
        For Each Datei As String In Dateien
            ' txtVerzeichnis always matches the listed files because LadeVerzeichnis sets both
            ' together.
            ScanModul.OpenFileFromFolder(Path.Combine(txtVerzeichnis.Text, Datei))
        Next
        Me.Close()
    End Sub

    Private Sub lstDateien_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstDateien.DoubleClick
        ' In all-files mode a double-click imports the whole folder, not just the clicked file.
        btnImportieren_Click(sender, e)
    End Sub

    Private Sub btnAbbrechen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAbbrechen.Click
        Me.Close()
    End Sub

End Class
