Imports NLog

Imports System.Data.SqlClient
Imports SeldeLin.Common

''' <summary>
''' Lists change notes from modSQLReg.ProduktHistoryData and, once shown, reports the installed
''' program and database versions for the customer number.
''' </summary>
Public Class frmSeldeLinNews

  Private logger As Logger = LogManager.GetCurrentClassLogger()
  Private Sub btnVerlassen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVerlassen.Click
    ' Writes an empty UpdateNews value before closing.
    Call Registrierung.aRegWrite("Konfiguration", "UpdateNews", "", Programmabschnitt.Allgemein)
    Me.Close()
  End Sub
  Private Sub lstNews_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstNews.MouseEnter
    lstNews.Focus()
  End Sub

  Public Sub ClearAllEntries()

    lstNews.SuspendLayout()
beginn:
    ' Removing a control invalidates the For Each enumerator, so each removal restarts the scan.
    ' Controls that are not ucNewsControl stay.
    For Each controlEntry As Control In lstNews.Controls
      If TypeOf controlEntry Is ucNewsControl Then
        lstNews.Controls.Remove(controlEntry)
        GoTo beginn
      End If
    Next
    lstNews.ResumeLayout()
    lstNews.Refresh()
  End Sub
  Public Sub MyLoadNewsListe(ByVal BeginVersion As String)
    Dim objNewsControl As ucNewsControl
    Dim SQLDataView As DataView
    Dim Version As String

    Call ClearAllEntries()

    lstNews.SuspendLayout()
    SQLDataView = New DataView(modSQLReg.ProduktHistoryData)

    ' The 30-row cap counts every row, including those skipped by the version filter below.
    For i As Integer = 0 To SQLDataView.Count - 1

      'Begrenzung auf 30 Einträge
      If i = 30 Then
        GoTo fehlerbehandlung
      End If
      If Not (BeginVersion = "") Then
        ' Keeps the last part of the version text: "2.1.45" gives ".45", then "45"; "2.1.145"
        ' gives "145". Both values must be numeric, or CInt throws.
        Version = Microsoft.VisualBasic.Right(SQLDataView.Item(i).Row.Item(1), 3)
        If Microsoft.VisualBasic.Left(Version, 1) = "." Then
          Version = Microsoft.VisualBasic.Right(Version, 2)
        End If
        ' With an empty BeginVersion nothing is filtered and the first 30 rows are shown.
        If CInt(Version) <= CInt(BeginVersion) Then
          GoTo nextone
        End If
      End If
      objNewsControl = New ucNewsControl
      ' Reads columns by index, so it depends on the column order that SELECT * returns.
      Call objNewsControl.SetData(SQLDataView.Item(i).Row.Item(4), SQLDataView.Item(i).Row.Item(1), SQLDataView.Item(i).Row.Item(2), SQLDataView.Item(i).Row.Item(6), SQLDataView.Item(i).Row.Item(3), SQLDataView.Item(i).Row.Item(0))
      lstNews.Controls.Add(objNewsControl)
nextone:
    Next
fehlerbehandlung:
    ' Reached both by the cap and by normal loop end, so layout always resumes.
    lstNews.ResumeLayout()

  End Sub
  Public Sub LoadProductHistory()
    Dim cn As New MySql.Data.MySqlClient.MySqlConnection("Data Source=db-server.example;Port=53306;User Id=ela;Pwd=<PASSWORD>;")
    Dim cmd As New MySql.Data.MySqlClient.MySqlCommand
    Dim adapter As MySql.Data.MySqlClient.MySqlDataAdapter

    Try
      cn.Open()

      adapter = New MySql.Data.MySqlClient.MySqlDataAdapter("SELECT * FROM ela.elhistorie ORDER BY ID DESC", cn)
      ' Fill adds rows to the existing table without clearing it first.
      adapter.Fill(modSQLReg.ProduktHistoryData)
      cn.Close()

      ' Set only after the fill succeeds; tmrLoadData_Tick polls this state.
      modSQLReg.LoadProductHistoryState = modSQLReg.StatusVariable.DatenVorhanden
    Catch ex As Exception
      modSQLReg.LoadProductHistoryState = modSQLReg.StatusVariable.Fehler
      logger.Error(ex, "Laden der Produkt History")
    End Try
  End Sub
  Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
    Call MyLoadNewsListe("")
  End Sub
  Private Sub lstNews_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles lstNews.Paint

  End Sub
  Private Sub lstNews_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles lstNews.Scroll
    lstNews.Refresh()
  End Sub
  Private Sub tmrLoadData_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLoadData.Tick

    Me.Cursor = Cursors.WaitCursor

    ' Nichts means loading is still running; the wait cursor stays and the next tick checks again.
    If modSQLReg.LoadProductHistoryState <> modSQLReg.StatusVariable.Nichts Then
      If modSQLReg.LoadProductHistoryState = modSQLReg.StatusVariable.Fehler Then
        Me.Cursor = Cursors.Default
        Me.tmrLoadData.Enabled = False
        ' Hidden before the message box so the empty list is not shown behind it.
        Me.Visible = False

        Call MsgBox("SeldeLin - News können nicht abgerufen werden. Es besteht eventuell keine Verbindung zum Internet....")
        Me.Close()
      Else
        If modSQLReg.LoadProductHistoryState = modSQLReg.StatusVariable.DatenVorhanden Then
          ' Disabled before loading so the list is built only once.
          Me.tmrLoadData.Enabled = False
          ' Tag holds the start version. An unset Tag compares equal to "" and shows all entries.
          Call MyLoadNewsListe(Me.tmrLoadData.Tag)
          Me.Cursor = Cursors.Default
        End If
      End If
    End If
  End Sub

  Private Sub frmSeldeLinNews_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
  End Sub

  Private Sub frmSeldeLinNews_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
    Dim cnLizenz As MySql.Data.MySqlClient.MySqlConnection
    Dim cmdUpdate As MySql.Data.MySqlClient.MySqlCommand
    Dim myKundenNr As String
    Dim myELVersion As String

    Try
      cnLizenz = New MySql.Data.MySqlClient.MySqlConnection
      ' Major.Minor.Build only, for example "3.2.115"; the revision is left out.
      myELVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
      myKundenNr = modSQLReg.LizenzKundennummer

      ' Lets the form paint before the blocking network calls below.
      System.Windows.Forms.Application.DoEvents()

      Me.Cursor = Cursors.WaitCursor

      ' Hyphens removed, for example "12-345" becomes "12345", so lookups use the same key as the
      ' stored rows.
      myKundenNr = Trim(myKundenNr.Replace("-", ""))

      ' Daten im Lizenzserver aktualisieren
      ' new ELA.online
      Dim cnztlt As New MySql.Data.MySqlClient.MySqlConnection
      Dim MySQLrdzt As MySql.Data.MySqlClient.MySqlDataReader
      Dim eUser As String
      Dim eBetreuer As String

      cnztlt.ConnectionString = "Data Source=db-server.example;Port=53306;User Id=ela;Pwd=<PASSWORD>;"

      Dim cmdztlt As New MySql.Data.MySqlClient.MySqlCommand
      cnztlt.Open()
      cmdztlt.Connection = cnztlt
      cmdztlt.CommandText = "Select * From test.seldelinonlineuser where KdNr=@KdNr"
      cmdztlt.Parameters.AddWithValue("@KdNr", myKundenNr)
      MySQLrdzt = cmdztlt.ExecuteReader

      ' Without a row, names are read from the first records of the local el_is.dbf and el_im.dbf
      ' tables in EL_Verzeichnis\Sys, then a new row is inserted.
      If MySQLrdzt.HasRows = False Then
        cnztlt.Close()
        Dim cn As New ADODB.Connection
        Dim rs As New ADODB.Recordset

        cn.Open("Driver={Microsoft Visual FoxPro Driver};SourceType=DBF;SourceDB=" & modSQLReg.Einstellungen.EL_Verzeichnis & "\Sys;", "", "", ADODB.ConnectOptionEnum.adConnectUnspecified)
        'BETREUER
        rs.Open("SELECT is__reg, is___sb FROM el_is.dbf", cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdUnspecified)
        eBetreuer = rs.Fields(1).Value
        rs.Close()

        'Ansprechpartner/ENDANWENDER
        rs.Open("SELECT im_prax FROM el_im.dbf", cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdUnspecified)
        eUser = rs.Fields(0).Value
        rs.Close()

        cn.Close()
        eBetreuer = eBetreuer.Trim
        eUser = eUser.Trim

        ' Einfügen
        cnztlt.Open()
        cmdztlt.CommandText = "INSERT INTO test.seldelinonlineuser (kdnr, installedversion, Abgerufen, kdname, kdsysbetreuer) values (@KdNr, @Version, @Abgerufen, @KdName, @Betreuer)"
        cmdztlt.Parameters.Clear()
        cmdztlt.Parameters.AddWithValue("@KdNr", myKundenNr)
        cmdztlt.Parameters.AddWithValue("@Version", myELVersion)
        ' Stored as text in yyyy-MM-dd form.
        cmdztlt.Parameters.AddWithValue("@Abgerufen", Date.Now.ToString("yyyy-MM-dd"))
        cmdztlt.Parameters.AddWithValue("@KdName", eUser)
        cmdztlt.Parameters.AddWithValue("@Betreuer", eBetreuer)
        cmdztlt.ExecuteNonQuery()
      Else
        ' The open reader blocks further commands on this connection; closing the connection also
        ' closes the reader.
        cnztlt.Close()
        cnztlt.Open()
        Dim AbgerufenAm As String = Date.Now.ToString("yyyy-MM-dd")
        cmdztlt.CommandText = "Update test.seldelinonlineuser set installedversion=@Version, Abgerufen=@Abgerufen where kdnr=@KdNr"
        cmdztlt.Parameters.Clear()
        cmdztlt.Parameters.AddWithValue("@Version", myELVersion)
        cmdztlt.Parameters.AddWithValue("@Abgerufen", AbgerufenAm)
        cmdztlt.Parameters.AddWithValue("@KdNr", myKundenNr)
        cmdztlt.ExecuteNonQuery()
      End If
      cnztlt.Close()
      ' new ELA.online Ende

      cnLizenz.ConnectionString = "Data Source=db-server.example;Port=53306;User Id=ela;Pwd=<PASSWORD>;"

      cnLizenz.Open()

      cmdUpdate = New MySql.Data.MySqlClient.MySqlCommand
      cmdUpdate.Connection = cnLizenz
      cmdUpdate.CommandText = "UPDATE ela.lizenzen Set InstalledVersion=@Version WHERE KdNr=@KdNr"
      cmdUpdate.Parameters.AddWithValue("@Version", myELVersion)
      cmdUpdate.Parameters.AddWithValue("@KdNr", myKundenNr)
      cmdUpdate.ExecuteNonQuery()

      System.Windows.Forms.Application.DoEvents()

      Using cnELA As MySql.Data.MySqlClient.MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung()
        Dim cmdELA As New MySql.Data.MySqlClient.MySqlCommand
        Dim MySQLrd As MySql.Data.MySqlClient.MySqlDataReader
        cnELA.Open()

        cmdELA.Connection = cnELA

        'Programmstand ermitteln
        cmdELA.CommandText = "SELECT DatabaseVersion FROM seldelin_z.Konfig WHERE `Data1`=1"
        MySQLrd = cmdELA.ExecuteReader
        ' With no Konfig row, Read returns False, IsDBNull throws and the Catch closes the form.
        MySQLrd.Read

        If Not MySQLrd.IsDBNull(0) Then
          cmdUpdate.CommandText = "UPDATE ela.lizenzen SET DatabaseVersion=@DatabaseVersion WHERE KdNr=@KdNr"
          cmdUpdate.Parameters.Clear()
          cmdUpdate.Parameters.AddWithValue("@DatabaseVersion", MySQLrd.GetString("DatabaseVersion"))
          cmdUpdate.Parameters.AddWithValue("@KdNr", myKundenNr)
          cmdUpdate.ExecuteNonQuery()
        Else
          ' A NULL DatabaseVersion is recorded as '0000'.
          cmdUpdate.CommandText = "UPDATE ela.lizenzen SET DatabaseVersion='0000' WHERE KdNr=@KdNr"
          cmdUpdate.Parameters.Clear()
          cmdUpdate.Parameters.AddWithValue("@KdNr", myKundenNr)
          cmdUpdate.ExecuteNonQuery()
        End If

        System.Windows.Forms.Application.DoEvents()
      End Using

      ' Ende

      cnLizenz.Close()


    Catch ex As Exception
      ' Any failure in these steps shows one message and closes the form.
      Call MsgBox("Informationen können nicht abgerufen werden!")

      logger.Error(ex, "Update Daten im Lizenzserver")

      Me.Close()
    End Try

    Me.Cursor = Cursors.Default
  End Sub

End Class
