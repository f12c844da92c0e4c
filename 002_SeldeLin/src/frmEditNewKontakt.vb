' Saves one contact's address data to the Adressen table, either inserting a new row or updating
' an existing one. Button1_Click picks the statement from the form's Tag, binds the eleven text
' box values as parameters and runs it. It then shows frmStateOK and closes the form. Button2 only
' closes the form.
Imports MySql.Data.MySqlClient


Public Class frmEditNewKontakt


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim MysqlComm As New MySqlCommand
        Using MysqlConn As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
            MysqlConn.Open()
            MysqlComm.Connection = MysqlConn

            ' A Tag of 0 means insert; any other integer is the Index of the row to update.
            If CInt(Me.Tag) = 0 Then
                ' The schema name is "seldelin_" plus LoginBenutzer(4), so that value decides
                ' which database is written.
                MysqlComm.CommandText = "INSERT INTO " &
                    "seldelin_" & LoginBenutzer(4) & ".Adressen (Firma, Vorname, Name, Strasse, PLZ, Ort, Telefon1, Telefon2, Fax, eMail1, Beschreibung) " &
                    "VALUES (?Inhalt1, ?Inhalt2, ?Inhalt3, ?Inhalt4, ?Inhalt5, ?Inhalt6, ?Inhalt7, ?Inhalt8, ?Inhalt9, ?Inhalt10, ?Inhalt11)"
            Else
                ' Index is backquoted because INDEX is a MySQL reserved word.
                MysqlComm.CommandText = "UPDATE seldelin_" & LoginBenutzer(4) & ".Adressen " &
                    "SET Firma=?Inhalt1, Vorname=?Inhalt2, Name=?Inhalt3, Strasse=?Inhalt4, PLZ=?Inhalt5, Ort=?Inhalt6, Telefon1=?Inhalt7, " &
                    "Telefon2=?Inhalt8, Fax=?Inhalt9, eMail1=?Inhalt10, Beschreibung=?Inhalt11 " &
                    "WHERE `Index`=" & CInt(Me.Tag)
            End If
            ' These names must match the placeholders in both statements. An empty text box stores
            ' an empty string.
            MysqlComm.Parameters.AddWithValue("?Inhalt1", txtFirma.Text)
            MysqlComm.Parameters.AddWithValue("?Inhalt2", txtVorname.Text)
            MysqlComm.Parameters.AddWithValue("?Inhalt3", txtName.Text)
            MysqlComm.Parameters.AddWithValue("?Inhalt4", txtStrasse.Text)
            MysqlComm.Parameters.AddWithValue("?Inhalt5", txtPLZ.Text)
            MysqlComm.Parameters.AddWithValue("?Inhalt6", txtOrt.Text)
            MysqlComm.Parameters.AddWithValue("?Inhalt7", txtTelefon1.Text)
            MysqlComm.Parameters.AddWithValue("?Inhalt8", txtTelefon2.Text)
            MysqlComm.Parameters.AddWithValue("?Inhalt9", txtFax.Text)
            MysqlComm.Parameters.AddWithValue("?Inhalt10", txteMail.Text)
            MysqlComm.Parameters.AddWithValue("?Inhalt11", txtSonstiges.Text)
            ' If this throws, the steps below are skipped and the form stays open, but Using still
            ' disposes the connection.
            MysqlComm.ExecuteNonQuery()
            MysqlComm.Parameters.Clear()

        End Using

        Me.Visible = False
        My.Forms.frmStateOK.Show()
        Me.Close()

    End Sub

    Private Sub frmEditNewKontakt_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
