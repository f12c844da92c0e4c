' Tests adding and removing a fax MSN through the form. Antworte arms a timer that answers the
' input box or the confirmation, then Klicke calls the button handler. Each change is checked in
' the list box, in the FaxMSN table and in the form's MSN array.
Imports System.IO
Imports Xunit

Public Class MSNTests
    Implements IDisposable

    Private ReadOnly Ordner As String = Path.Combine(Path.GetTempPath(), "DorbeTo_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Server As frmFaxServer

    Public Sub New()
        Sql("DELETE FROM seldelin_z.FaxMSN WHERE MSN LIKE '9911%'")
        Server = Starte(Ordner)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Beende(Server)
        Sql("DELETE FROM seldelin_z.FaxMSN WHERE MSN LIKE '9911%'")
        If Directory.Exists(Ordner) Then Directory.Delete(Ordner, True)
    End Sub

    <Fact>
    Public Sub AddedMsnIsStoredAndDeletedMsnIsGone()
        ' The answer is armed before the click because the handler waits in its dialog until the
        ' timer presses the button.
        Antworte("OK", "991126")
        Klicke(Server, "Button1")
        Dim Liste = CType(Feld(Server, "lstMSN"), ListBox)
        Assert.Contains("991126", Liste.Items.Cast(Of String))
        Assert.Equal(1L, Sql("SELECT COUNT(*) FROM seldelin_z.FaxMSN WHERE MSN='991126'"))
        Assert.Contains("991126", CType(Feld(Server, "MSN"), String()))

        Liste.SelectedItem = "991126"
        Antworte("Yes")
        Klicke(Server, "Button2")
        Assert.DoesNotContain("991126", Liste.Items.Cast(Of String))
        Assert.Equal(0L, Sql("SELECT COUNT(*) FROM seldelin_z.FaxMSN WHERE MSN='991126'"))
        Assert.DoesNotContain("991126", CType(Feld(Server, "MSN"), String()))
    End Sub

End Class
