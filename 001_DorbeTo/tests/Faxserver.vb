Imports System.IO
Imports System.Reflection
Imports MySql.Data.MySqlClient
Imports SeldeLin.Common

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Runs the fax server form inside the test: shows it, pumps its messages, calls its handlers
''' and answers its dialogs.</summary>
Friend Module Faxserver

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>Shows a new fax server (Load and Shown run) on a line made of two fresh folders.</summary>
    Function Starte(ByVal Ordner As String) As frmFaxServer
        Environment.SetEnvironmentVariable("SELDELIN_FAX_OUTBOX", Path.Combine(Ordner, "Ausgang"))
        Environment.SetEnvironmentVariable("SELDELIN_FAX_INBOX", Path.Combine(Ordner, "Eingang"))
        ' The program copies its converters from the bin folder beside the running program, which
        ' here is the test host; so they are put where it keeps them, and it finds them there.
        Dim Fax = Path.Combine(Path.GetTempPath(), "SeldeLin", "Fax")
        Directory.CreateDirectory(Fax)
        For Each Konverter In {"con_s2b.exe", "con_t2s.exe"}
            File.Copy(Path.Combine(Path.GetDirectoryName(New Uri(GetType(Faxserver).Assembly.CodeBase).LocalPath), "bin", Konverter), Path.Combine(Fax, Konverter), True)
        Next
        Dim Server As New frmFaxServer()
        Server.Show()
        Application.DoEvents()
        Return Server
    End Function

    Sub Beende(ByVal Server As frmFaxServer)
        For Each Name In {"Timer1", "Timer2", "tmrMail", "tmrClearRam"}
            CType(Feld(Server, Name), Timer).Enabled = False
        Next
        Server.Close()
        Server.Dispose()
        Application.DoEvents()
    End Sub

    ''' <summary>Pumps the form's messages (its timers and the fax line) until the condition holds.</summary>
    Function Warte(ByVal Bedingung As Func(Of Boolean), Optional ByVal Sekunden As Integer = 60) As Boolean
        Dim Ende = DateTime.Now.AddSeconds(Sekunden)
        Do Until Bedingung()
            If DateTime.Now > Ende Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Return True
    End Function

    ''' <summary>A private field, or a control (WithEvents makes it a property).</summary>
    Function Feld(ByVal Server As frmFaxServer, ByVal Name As String) As Object
        Dim f = GetType(frmFaxServer).GetField(Name, Flags)
        If f IsNot Nothing Then Return f.GetValue(Server)
        Return GetType(frmFaxServer).GetProperty(Name, Flags).GetValue(Server)
    End Function

    Sub SetzeFeld(ByVal Server As frmFaxServer, ByVal Name As String, ByVal Wert As Object)
        GetType(frmFaxServer).GetField(Name, Flags).SetValue(Server, Wert)
    End Sub

    Function Rufe(ByVal Server As frmFaxServer, ByVal Name As String, ParamArray Argumente As Object()) As Object
        Try
            Return GetType(frmFaxServer).GetMethod(Name, Flags).Invoke(Server, Argumente)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Sub Klicke(ByVal Server As frmFaxServer, ByVal Knopf As String)
        Rufe(Server, Knopf & "_Click", Server, EventArgs.Empty)
    End Sub

    Function Log(ByVal Server As frmFaxServer, Optional ByVal Liste As String = "lstLog") As String
        Return String.Join(vbLf, CType(Feld(Server, Liste), ListBox).Items.Cast(Of Object))
    End Function

    ''' <summary>Answers the next dialog (InputBox or MsgBox) by typing Eingabe and pressing the button.</summary>
    Sub Antworte(ByVal Knopf As String, Optional ByVal Eingabe As String = Nothing)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each Dialog In Application.OpenForms.Cast(Of Form).Where(Function(f) Not TypeOf f Is frmFaxServer).ToList()
                                   Dim Teile = Steuerelemente(Dialog)
                                   If Eingabe IsNot Nothing Then Teile.OfType(Of TextBox).First().Text = Eingabe
                                   t.Stop()
                                   Teile.OfType(Of Button).First(Function(b) b.Text = Knopf).PerformClick()
                               Next
                           End Sub
        t.Start()
    End Sub

    Private Function Steuerelemente(ByVal c As Control) As List(Of Control)
        Dim Liste As New List(Of Control)
        For Each k As Control In c.Controls
            Liste.Add(k)
            Liste.AddRange(Steuerelemente(k))
        Next
        Return Liste
    End Function

    Function Sql(ByVal Befehl As String, ParamArray Werte As Object()) As Object
        Using Verbindung As New MySqlConnection("Data Source=" & aRegRead("Konfiguration", "SQL-Server") & ";User Id=seldelin;Pwd=<PASSWORD>;")
            Verbindung.Open()
            Dim Kommando As New MySqlCommand(Befehl, Verbindung)
            For i = 0 To Werte.Length - 1
                Kommando.Parameters.AddWithValue("@p" & i, Werte(i))
            Next
            Return Kommando.ExecuteScalar()
        End Using
    End Function

End Module
