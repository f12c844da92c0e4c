' Gives the tests the database and registry the updater uses: each Sql call opens its own
' connection to the server named in the registry, and Lies and Schreibe work under
' Software\SeldeLin. Parallel tests are off, since all tests share these.
Imports Microsoft.Win32
Imports MySql.Data.MySqlClient

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The database and the registry as the updater finds them.</summary>
Friend Module Updater

    Function Verbindung() As MySqlConnection
        Dim Server = CStr(Registry.CurrentUser.OpenSubKey("Software\SeldeLin\Konfiguration").GetValue("SQL-Server", ""))
        Dim v As New MySqlConnection("Data Source=" & Server & ";User Id=seldelin;Pwd=<PASSWORD>;")
        v.Open()
        Return v
    End Function

    Function Sql(ByVal Befehl As String, ParamArray Werte As Object()) As Object
        Using v = Verbindung()
            Dim k As New MySqlCommand(Befehl, v) With {.CommandTimeout = 600}
            ' Werte fill @p0, @p1 and so on in order; ExecuteScalar gives the first column of the
            ' first row, or Nothing.
            For i = 0 To Werte.Length - 1
                k.Parameters.AddWithValue("@p" & i, Werte(i))
            Next
            Return k.ExecuteScalar()
        End Using
    End Function

    Function Gibt(ByVal Schema As String, ByVal Tabelle As String) As Boolean
        ' MySQL returns COUNT(*) as a 64-bit integer, hence CLng.
        Return CLng(Sql("SELECT COUNT(*) FROM information_schema.tables WHERE table_schema=@p0 AND table_name=@p1", Schema, Tabelle)) = 1
    End Function

    Function Lies(ByVal Bereich As String, ByVal Name As String) As String
        Using k = Registry.CurrentUser.CreateSubKey("Software\SeldeLin\" & Bereich)
            Return CStr(k.GetValue(Name, ""))
        End Using
    End Function

    Sub Schreibe(ByVal Bereich As String, ByVal Name As String, ByVal Wert As String)
        Using k = Registry.CurrentUser.CreateSubKey("Software\SeldeLin\" & Bereich)
            ' Nothing deletes the value; False keeps a missing value from raising an error.
            If Wert Is Nothing Then k.DeleteValue(Name, False) Else k.SetValue(Name, Wert)
        End Using
    End Sub

End Module
