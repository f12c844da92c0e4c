' One dialog serves both creating and editing. The save handler chooses INSERT or UPDATE from Tag
' and binds the shared date, time, priority and text parameters once for both statements. It
' closes only after success, and FormClosed resets the fields for the next use.
Imports MySql.Data.MySqlClient

''' <summary>
''' Legt eine Aufgabe des angemeldeten Benutzers in seldelin_z.Aufgaben an oder ändert sie. Tag
''' hält den Index der bearbeiteten Aufgabe; ohne Tag (0) wird eine neue angelegt. Die Aufrufer
''' laden danach die Aufgabenliste neu.
''' </summary>
Public Class frmEditNewAufgabe

    Public Sub New()
        InitializeComponent()
        ' Sets the default priority for the first display; FormClosed restores it afterwards.
        cboPrio.Text = "Normal"
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        If Trim(txtBetreff.Text) = "" Then
            MsgBox("Bitte geben Sie einen Betreff ein.")
            Exit Sub
        End If

        Try
            Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                Verbindung.Open()
                Dim Befehl As New MySqlCommand With {.Connection = Verbindung}
                ' CInt of an unset Tag yields 0, so a plain show creates a new task; a Tag of 17
                ' updates the row whose Index is 17.
                If CInt(Me.Tag) = 0 Then
                    Befehl.CommandText = "INSERT INTO seldelin_z.Aufgaben (Username, StartDatum, StartZeit, EndDatum, EndZeit, Prio, Betreff, Beschreibung) " &
                                         "VALUES (?Username, ?StartDatum, ?StartZeit, ?EndDatum, ?EndZeit, ?Prio, ?Betreff, ?Beschreibung)"
                    ' Only a new task receives the owner; an update leaves Username as it is.
                    Befehl.Parameters.AddWithValue("?Username", LoginBenutzer(1))
                Else
                    Befehl.CommandText = "UPDATE seldelin_z.Aufgaben SET StartDatum=?StartDatum, StartZeit=?StartZeit, EndDatum=?EndDatum, EndZeit=?EndZeit, " &
                                         "Prio=?Prio, Betreff=?Betreff, Beschreibung=?Beschreibung WHERE `Index`=?Index"
                    Befehl.Parameters.AddWithValue("?Index", CInt(Me.Tag))
                End If
                Befehl.Parameters.AddWithValue("?StartDatum", dtStart.Value.Date)
                ' Only hours, minutes and seconds of the time picker are taken, so its date part
                ' and milliseconds never reach the time column.
                Befehl.Parameters.AddWithValue("?StartZeit", New TimeSpan(dtStartTime.Value.Hour, dtStartTime.Value.Minute, dtStartTime.Value.Second))
                Befehl.Parameters.AddWithValue("?EndDatum", dtEnd.Value.Date)
                Befehl.Parameters.AddWithValue("?EndZeit", New TimeSpan(dtEndTime.Value.Hour, dtEndTime.Value.Minute, dtEndTime.Value.Second))
                Befehl.Parameters.AddWithValue("?Prio", cboPrio.Text)
                Befehl.Parameters.AddWithValue("?Betreff", txtBetreff.Text)
                Befehl.Parameters.AddWithValue("?Beschreibung", txtBeschreibung.Text)
                Befehl.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            LogFile(ex, True, "frmEditNewAufgabe.Speichern")
            ' The dialog stays open on failure, so the input is not lost.
            Exit Sub
        End Try

        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub frmEditNewAufgabe_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Die Standardinstanz kann wiederverwendet werden: die nächste neue Aufgabe beginnt leer.
        Me.Tag = Nothing
        txtBetreff.Clear()
        txtBeschreibung.Clear()
        cboPrio.Text = "Normal"
    End Sub

End Class
