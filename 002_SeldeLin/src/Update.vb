' Checks a central update database for a newer SeldeLin build and, when one exists, copies three
' binary files from it into the local DBFiles table and records the new build in the local
' configuration. Control runs in one pass: read the local config row, open the update database,
' read the published build, compare, then download and store. The reader and command `cmd` are
' reused on both connections, while `cmdl` only writes to the local database and has its
' parameters cleared after each statement so the same names can be reused. Errors are written to
' the NLog logger, and most failures end in False.
Imports MySql.Data.MySqlClient

Module Update

    ''' <summary>
    ''' Class logger.
    ''' </summary>
    ''' <remarks>used for NLog</remarks>
    Dim logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()
    ''' <summary>
    ''' Checks if any internet update is available
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>if einte internet update is available, it will be performed now (updated files, versions are replaced)</remarks>
    Public Function CheckForInternetUpdates() As Boolean
        ' `cmd` reads first from the local database and later from the update database; `cmdl`
        ' only writes to the local one.
        Dim cmd As New MySqlCommand
        Dim dbc As New MySqlConnection
        Dim cmdl As New MySqlCommand
        Dim reader As MySqlDataReader
        Dim actbuild As String
        Dim newbuild As String

        'Aktuelle ELA Version auslesen
        Using SeldeLinConnection As MySqlConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung()
            Try

                'Öffnen der Verbindung zur SeldeLin-DB
                SeldeLinConnection.Open()

                'Prüfen, ob heute bereits geprüft wurde
                cmd.Connection = SeldeLinConnection
                cmd.CommandTimeout = 25000

                cmd.CommandText = "SELECT Data5, Data6, Data7 FROM seldelin_z.Konfig WHERE Data1=1"
                ' Data5 is the installed build, Data6 a build value and Data7 the date of the last
                ' check; only the first row with Data1=1 is read.
                reader = cmd.ExecuteReader

                reader.Read()
                If Not reader.HasRows Then
                    reader.Close()
                    Return False
                End If

                ' Data7 may hold "-" instead of a date, so it is parsed only when IsDate accepts
                ' it; a match with today's short date ends the check early.
                If IsDate(reader.GetString(2)) Then
                    If FormatDateTime(CDate(reader.GetString(2)), DateFormat.ShortDate) = Date.Now.ToShortDateString Then
                        reader.Close()
                        Return False
                    End If
                End If

                actbuild = reader.GetString(0)
                newbuild = reader.GetString(1)

                ' "-" stands for "take the running program's build number", e.g. build 120 of the
                ' executable becomes "120".
                If actbuild = "-" Then
                    actbuild = My.Application.Info.Version.Build.ToString
                End If
                If newbuild = "-" Then
                    newbuild = My.Application.Info.Version.Build.ToString
                End If

                reader.Close()

                'Updater-Datenbank öffnen
                dbc.ConnectionString = "Data Source=updates.example;Port=53306;User Id=ela;Pwd=<PASSWORD>;"
                ' If the update server cannot be reached, this returns False; the local connection
                ' is still disposed by the Using block.
                Try
                    dbc.Open()
                Catch ex As Exception
                    logger.Error(ex, "CheckForInternetUpdates 1")
                    Return False
                End Try

                'Prüfen, welche aktuelle Version des SeldeLin verfügbar ist
                cmd.Connection = dbc
                cmd.CommandTimeout = 25000

                cmd.CommandText = "SELECT * FROM ela.elupdate"
                reader = cmd.ExecuteReader

                reader.Read()
                If Not reader.HasRows Then
                    reader.Close()
                    dbc.Close()
                    Return False
                End If

                ' The published build from the first row of elupdate replaces the locally read
                ' Data6 value.
                newbuild = reader.GetString(0)
                reader.Close()


                ' Builds are compared as integers, so local "120" and published "125" start the
                ' download, while equal builds do not. A non-numeric value throws and is logged by
                ' the outer handler.
                If CInt(actbuild) < CInt(newbuild) Then
                    cmdl.Connection = SeldeLinConnection
                    cmdl.CommandTimeout = 25000

                    ' Today's date goes into Data7 before the download and is set back to "-"
                    ' afterwards, whether the download succeeded or not.
                    cmdl.CommandText = "UPDATE seldelin_z.Konfig SET Data7=?Inhalt WHERE Data1=1"
                    cmdl.Parameters.AddWithValue("?Inhalt", Date.Now.ToShortDateString)
                    cmdl.ExecuteNonQuery()
                    cmdl.Parameters.Clear()

                    Try
                        cmd.Connection = dbc
                        cmd.CommandTimeout = 25000

                        'Laden, des neuen SeldeLin DBFiles
                        cmd.CommandText = "SELECT * FROM ela.eldownload"
                        reader = cmd.ExecuteReader

                        Dim length As UInteger
                        Dim Data() As Byte
                        reader.Read()

                        ' Each of the three files is read from its own size and data column in the
                        ' first eldownload row and written to slots File1 to File3 of the DBFiles
                        ' row with `Index`=1.
                        length = reader.GetInt32("filesize_archifix")

                        ReDim Data(length)
                        reader.GetBytes(reader.GetOrdinal("file_archifix"), 0, Data, 0, length)

                        cmdl.Connection = SeldeLinConnection
                        cmdl.CommandTimeout = 25000
                        cmdl.CommandText = "UPDATE seldelin_z.DBFiles SET File1=?BinFile, File1Size=?FileSize WHERE `Index`=1"
                        cmdl.Parameters.AddWithValue("?BinFile", Data)
                        cmdl.Parameters.AddWithValue("?FileSize", length)
                        cmdl.ExecuteNonQuery()
                        cmdl.Parameters.Clear()

                        length = reader.GetInt32("filesize_faxserver")

                        ReDim Data(length)
                        reader.GetBytes(reader.GetOrdinal("file_faxserver"), 0, Data, 0, length)

                        cmdl.Connection = SeldeLinConnection
                        cmdl.CommandTimeout = 25000
                        cmdl.CommandText = "UPDATE seldelin_z.DBFiles SET File2=?BinFile, File2Size=?FileSize WHERE `Index`=1"
                        cmdl.Parameters.AddWithValue("?BinFile", Data)
                        cmdl.Parameters.AddWithValue("?FileSize", length)
                        cmdl.ExecuteNonQuery()
                        cmdl.Parameters.Clear()

                        length = reader.GetInt32("filesize_update")

                        ReDim Data(length)
                        reader.GetBytes(reader.GetOrdinal("file_update"), 0, Data, 0, length)

                        cmdl.Connection = SeldeLinConnection
                        cmdl.CommandTimeout = 25000
                        cmdl.CommandText = "UPDATE seldelin_z.DBFiles SET File3=?BinFile, File3Size=?FileSize WHERE `Index`=1"
                        cmdl.Parameters.AddWithValue("?BinFile", Data)
                        cmdl.Parameters.AddWithValue("?FileSize", length)
                        cmdl.ExecuteNonQuery()
                        cmdl.Parameters.Clear()

                        ' True is assigned before Data5 is saved, so a failure in that update
                        ' still leaves the result True.
                        CheckForInternetUpdates = True

                        reader.Close()

                        'Speichern aktuelle Build
                        cmdl.Connection = SeldeLinConnection
                        cmdl.CommandTimeout = 25000

                        ' Saving the published build as Data5 makes it the installed build for the
                        ' next comparison.
                        cmdl.CommandText = "UPDATE seldelin_z.Konfig SET Data5=?Inhalt WHERE Data1=1"
                        cmdl.Parameters.AddWithValue("?Inhalt", newbuild)
                        cmdl.ExecuteNonQuery()
                        cmdl.Parameters.Clear()

                        reader.Close()

                    Catch ex As Exception
                        ' The error is shown to the user and logged, and execution then continues
                        ' to reset Data7.
                        MsgBox(ex.Message)
                        logger.Error(ex, "CheckForInternetUpdates 2")
                    End Try
                    cmdl.Connection = SeldeLinConnection
                    cmdl.CommandTimeout = 25000

                    cmdl.CommandText = "UPDATE seldelin_z.Konfig SET Data7=?Inhalt WHERE Data1=1"
                    cmdl.Parameters.AddWithValue("?Inhalt", "-")
                    cmdl.ExecuteNonQuery()
                    cmdl.Parameters.Clear()
                Else
                    CheckForInternetUpdates = False
                    reader.Close()
                End If

                'Verbindung zur Updater-DB Schliessen
                dbc.Close()

            Catch ex As Exception
                logger.Error(ex, "CheckForInternetUpdates 3")
                ' Exit Function returns whatever result has already been assigned, which is False
                ' unless the download reached the True assignment.
                Exit Function
            End Try
        End Using
    End Function
End Module
