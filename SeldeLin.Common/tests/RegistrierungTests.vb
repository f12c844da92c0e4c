' Checks that aRegWrite and aRegRead meet under Software\SeldeLin\Test_Registrierung whatever
' program part is passed, and that missing sections, missing values and non-string values read
' back as text; Dispose removes the test section after each test.
Imports Microsoft.Win32
Imports SeldeLin.Common
Imports Xunit

Public Class RegistrierungTests
    Implements IDisposable

    Private Const Bereich As String = "Test_Registrierung"

    Public Sub Dispose() Implements IDisposable.Dispose
        Registry.CurrentUser.DeleteSubKeyTree("Software\SeldeLin\" & Bereich, False)
    End Sub

    <Fact>
    Public Sub WrittenValueIsReadBackUnderTheSameSectionWhateverTheProgramPart()
        Registrierung.aRegWrite(Bereich, "Kopfzeile", "Praxis Dr. Muster", Programmabschnitt.FaxServer)
        Registrierung.aRegWrite(Bereich, "Amtvorwahl", "0", Programmabschnitt.SeldeLin_FaxServer)
        Registrierung.aRegWrite(Bereich, "LastUpdateVersion", "", 0)

        Assert.Equal("Praxis Dr. Muster", Registrierung.aRegRead(Bereich, "Kopfzeile"))
        Assert.Equal("0", Registrierung.aRegRead(Bereich, "Amtvorwahl"))
        ' An empty value reads the same as a missing one.
        Assert.Equal("", Registrierung.aRegRead(Bereich, "LastUpdateVersion"))
    End Sub

    <Fact>
    Public Sub MissingSectionOrValueReadsAsEmpty()
        ' Before any write the section doesn't exist, and aRegRead still gives "".
        Assert.Equal("", Registrierung.aRegRead(Bereich, "Fax_MailSendAktiv"))
        Registrierung.aRegWrite(Bereich, "Vorhanden", "1")
        Assert.Equal("", Registrierung.aRegRead(Bereich, "Fax_MailSendAktiv"))
    End Sub

    <Fact>
    Public Sub BooleanAndEnumValuesComeBackAsTheTextTheCallersConvert()
        Registrierung.aRegWrite(Bereich, "Fax_FritzFax", True, Programmabschnitt.FaxServer)
        ' CStr of an enum gives its number, so "3" is stored for SeldeLin_FaxServer and CInt turns
        ' it back into 3.
        Registrierung.aRegWrite(Bereich, "Abschnitt", Programmabschnitt.SeldeLin_FaxServer)

        Assert.True(CBool(Registrierung.aRegRead(Bereich, "Fax_FritzFax")))
        Assert.Equal(CInt(Programmabschnitt.SeldeLin_FaxServer), CInt(Registrierung.aRegRead(Bereich, "Abschnitt")))
    End Sub

End Class
