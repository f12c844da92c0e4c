' Checks the mail database migration BraviNex.frmUpdate.MailDatabaseUpdate on seeded rows: two
' accounts, three mails and one unique-id entry, all tagged with user ids 9901 or 9902 or the
' prefix mailupdate-. Aufräumen runs in both the constructor and Dispose, so leftovers of an
' aborted run are gone before seeding, and the test's own rows are gone after it. Mail builds a
' raw MIME message to a given recipient, NeueMail stores it and returns its row index, and Spalte
' reads one column of that row back.
Imports System.IO
Imports MimeKit
Imports Xunit

Public Class MailUpdateTests
    Implements IDisposable

    Public Sub New()
        Aufräumen()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Aufräumen()
    End Sub

    Private Sub Aufräumen()
        Sql("DELETE FROM seldelin_z.eMailKonten WHERE BenutzerID IN ('9901', '9902')")
        Sql("DELETE FROM seldelin_z.eMails WHERE BenutzerID IN ('9901', '9902')")
        Sql("DELETE FROM seldelin_z.eMailUniqueID WHERE UniqueID LIKE 'mailupdate-%'")
    End Sub

    Private Shared Function Mail(ByVal An As String) As Byte()
        Dim Nachricht As New MimeMessage()
        Nachricht.From.Add(MailboxAddress.Parse("labor@localhost"))
        Nachricht.To.Add(MailboxAddress.Parse(An))
        Nachricht.Subject = "Befund"
        Nachricht.Body = New TextPart("plain") With {.Text = "Befund anbei"}
        Using Strom As New MemoryStream()
            Nachricht.WriteTo(Strom)
            Return Strom.ToArray()
        End Using
    End Function

    Private Shared Function NeueMail(ByVal Benutzer As String, ByVal Ordner As String, ByVal Inhalt As Byte(), ByVal UniqueID As String) As Integer
        Sql("INSERT INTO seldelin_z.eMails (BenutzerID, TreeViewNode, BinFile, FileSize, UniqueID, Gelesen, TreeViewKonto) VALUES (@p0, @p1, @p2, @p3, @p4, NULL, NULL)",
            Benutzer, Ordner, Inhalt, If(Inhalt Is Nothing, CObj(DBNull.Value), Inhalt.Length), UniqueID)
        ' The highest Index is taken as the key of the row inserted just before.
        Return CInt(Sql("SELECT MAX(`Index`) FROM seldelin_z.eMails"))
    End Function

    Private Shared Function Spalte(ByVal Index As Integer, ByVal Name As String) As Object
        Return Sql("SELECT " & Name & " FROM seldelin_z.eMails WHERE `Index`=@p0", Index)
    End Function

    <Fact>
    Public Sub MailsAreFiledUnderTheAccountTheyBelongTo()
        Sql("INSERT INTO seldelin_z.eMailKonten (BenutzerID, KontoTyp, AbsenderMail) VALUES ('9901', 'POP3/SMTP', 'praxis.dr_muster@localhost'), ('9902', 'IMAP', 'imap@localhost')")
        Dim Eigene = NeueMail("9901", "pst_Eingang", Mail("praxis.dr_muster@localhost"), "mailupdate-1")
        Dim Fremde = NeueMail("9901", "pst_Eingang", Mail("jemand@localhost"), "mailupdate-2")
        Dim Unterordner = NeueMail("9902", "imap@localhost~Rechnungen", Nothing, "mailupdate-3")
        Sql("INSERT INTO seldelin_z.eMailUniqueID (BenutzerID, UniqueID) VALUES (9901, 'mailupdate-1')")

        Using Form As New BraviNex.frmUpdate()
            Form.MailDatabaseUpdate()
        End Using

        ' For the sender address 'praxis.dr_muster@localhost', the update is expected to derive
        ' the label 'praxis,dr-muster@localhost' and to file the mail addressed to it under that
        ' label.
        Assert.Equal("praxis,dr-muster@localhost", Sql("SELECT Kontobezeichnung FROM seldelin_z.eMailKonten WHERE BenutzerID='9901'"))
        Assert.Equal("praxis,dr-muster@localhost", Spalte(Eigene, "TreeViewKonto"))
        ' A mail to another address is expected under 'Persönliches Postfach' and marked read. The
        ' IMAP node 'imap@localhost~Rechnungen' is expected to split at the tilde into account and
        ' folder.
        Assert.Equal("Persönliches Postfach", Spalte(Fremde, "TreeViewKonto"))
        Assert.Equal("imap@localhost", Spalte(Unterordner, "TreeViewKonto"))
        Assert.Equal("Rechnungen", Spalte(Unterordner, "TreeViewNode"))
        Assert.Equal(1, CInt(Spalte(Fremde, "Gelesen")))
        Assert.Equal("praxis,dr-muster@localhost", Sql("SELECT TreeViewKonto FROM seldelin_z.eMailUniqueID WHERE UniqueID='mailupdate-1'"))
    End Sub

End Class
