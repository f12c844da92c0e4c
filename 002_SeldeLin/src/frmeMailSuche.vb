' Searches the current user's e-mails in MySQL using up to four text boxes and shows the hits in
' frmeMail's grid. The click handler uses either the full-text box alone or any mix of
' txtSucheAbsender, txtSucheBetreffNachricht and txtSucheEmpfänger. It chains their LIKE
' conditions with OR inside a bracketed group after the user filter and binds every value as a
' parameter. It then fills a DataTable and formats the grid columns by position. The Enter-key
' handlers reuse the click handler, and errors go to modSQLReg.LogFile.
Imports MySql.Data.MySqlClient

Public Class frmeMailSuche

    Private Sub cmdSuchen_Click(sender As System.Object, e As System.EventArgs) Handles cmdSuchen.Click

        ' Stops when all four boxes are empty, since the bracketed group after the user filter
        ' would otherwise hold no condition.
        If txtVolltextsuche.Text = "" And txtSucheAbsender.Text = "" And txtSucheBetreffNachricht.Text = "" And txtSucheEmpfänger.Text = "" Then
            Me.Visible = False
            MsgBox("Bitte geben Sie einen Suchbegriff ein...")
            Me.Visible = True
            Exit Sub
        End If

        Try

            Me.Enabled = False

            Dim dtMailSuche As New DataTable
            Dim Suchtext As String
            Dim sqlCommandText As String

            Dim strVolltextsuche As String = txtVolltextsuche.Text
            Dim strSuchtextBasis As String = txtSucheBetreffNachricht.Text
            Dim strSuchtextEmpfänger As String = txtSucheEmpfänger.Text
            Dim strSuchtextabsender As String = txtSucheAbsender.Text

            ' ---------------------------------------------------------------------------------------
            If txtVolltextsuche.Text <> "" Then

                ' The full-text box takes precedence: when it is filled, the other three boxes are
                ' ignored and one term is matched against five columns. CONCAT wraps the bound
                ' value in % on both sides, so the term matches anywhere in a column while the
                ' value stays a parameter instead of being pasted into the SQL.
                Suchtext = "Betreff LIKE CONCAT('%', @Volltextsuche, '%')"
                Suchtext &= " OR Absender LIKE CONCAT('%', @Volltextsuche, '%')"
                Suchtext &= " OR MessageHTML LIKE CONCAT('%', @Volltextsuche, '%')"
                Suchtext &= " OR MessageText LIKE CONCAT('%', @Volltextsuche, '%')"
                Suchtext &= " OR AbsenderEMail LIKE CONCAT('%', @Volltextsuche, '%'))"

            Else

                ' Suchtext starts as Nothing, which VB's string = treats as equal to "". So the
                ' first filled box sets the text and each later box appends its conditions with
                ' OR.
                If txtSucheAbsender.Text <> "" Then
                    Suchtext = "Absender LIKE CONCAT('%', @SucheAbsender, '%')"
                End If

                If txtSucheBetreffNachricht.Text <> "" Then
                    If Suchtext = "" Then
                        Suchtext = "MessageHTML LIKE CONCAT('%', @SucheBetreffNachricht, '%')"
                        Suchtext &= " Or MessageText Like CONCAT('%', @SucheBetreffNachricht, '%')"
                    Else
                        Suchtext &= " Or MessageText Like CONCAT('%', @SucheBetreffNachricht, '%')"
                        Suchtext &= " OR MessageHTML LIKE CONCAT('%', @SucheBetreffNachricht, '%')"
                    End If
                End If

                If txtSucheEmpfänger.Text <> "" Then
                    If Suchtext = "" Then
                        Suchtext = "AbsenderEMail LIKE CONCAT('%', @SucheEmpfänger, '%')"
                        Suchtext &= " OR Absender LIKE CONCAT('%', @SucheEmpfänger, '%')"
                    Else
                        Suchtext &= " OR AbsenderEMail LIKE CONCAT('%', @SucheEmpfänger, '%')"
                        Suchtext &= " OR Absender LIKE CONCAT('%', @SucheEmpfänger, '%'))"
                    End If
                End If

            End If
            ' ---------------------------------------------------------------------------------------

            If Suchtext.ElementAt(Suchtext.Length - 2) = ")" Then
            Else
                ' The SELECT opens a bracket after "AND (", so Suchtext has to supply the closing
                ' one. This appends it unless the check above finds ")" as the second-to-last
                ' character.
                Suchtext &= ")"
            End If

            MDIform.Cursor = Cursors.WaitCursor

            ' Suchtext is appended after "BenutzerID=@BenutzerID AND (", so the user filter covers
            ' all OR branches only as a whole group. The schema seldelin_z is named explicitly.
            sqlCommandText = "SELECT `Index`, Absender, Betreff, DatumZeit, BinFile, Priorität, Gelesen, TreeViewNode FROM " & _
                "seldelin_z.eMails WHERE " & _
                "BenutzerID=@BenutzerID AND (" & Suchtext

            Using dbConnection = Datenbank.OeffneSeldeLinDatenbankVerbindung
                Dim cmdText As New MySql.Data.MySqlClient.MySqlCommand(sqlCommandText, dbConnection)

                dbConnection.Open()

                ' The user key combines the first two LoginBenutzer entries; for "5" and "abc" it
                ' becomes "5 - abc". All four search parameters are bound whichever branch built
                ' Suchtext.
                cmdText.Parameters.AddWithValue("@BenutzerID", LoginBenutzer(0) & " - " & LoginBenutzer(1))
                cmdText.Parameters.AddWithValue("@Volltextsuche", strVolltextsuche)
                cmdText.Parameters.AddWithValue("@SucheBetreffNachricht", strSuchtextBasis)
                cmdText.Parameters.AddWithValue("@SucheEmpfänger", strSuchtextEmpfänger)
                cmdText.Parameters.AddWithValue("@SucheAbsender", strSuchtextabsender)

                cmdText.ExecuteNonQuery()
                ' The adapter runs cmdText again to fill dtMailSuche. Binding that table as
                ' DataSource gives the grid its columns in SELECT order, which the index-based
                ' settings below depend on.
                Dim DataAdapter As New MySqlDataAdapter(cmdText)
                DataAdapter.Fill(dtMailSuche)

                frmeMail.Grid.DataSource = dtMailSuche

                frmeMail.Grid.Columns(0).Visible = False
                ' Widths are percentages of the grid width; for a width of 800, Absender, Betreff
                ' and DatumZeit get 200, 440 and 160.
                frmeMail.Grid.Columns(1).Width = frmeMail.Grid.Width / 100 * 25
                frmeMail.Grid.Columns(2).Width = frmeMail.Grid.Width / 100 * 55
                frmeMail.Grid.Columns(3).Width = frmeMail.Grid.Width / 100 * 20
                frmeMail.Grid.Columns(3).HeaderText = "Datum und Uhrzeit"
                ' Columns 4 to 7 are BinFile, Priorität, Gelesen and TreeViewNode, which are
                ' fetched but not displayed.
                frmeMail.Grid.Columns(4).Visible = False
                frmeMail.Grid.Columns(5).Visible = False
                frmeMail.Grid.Columns(6).Visible = False
                frmeMail.Grid.Columns(7).Visible = False

                frmeMail.Grid.Refresh()

                frmeMail.Grid.Tag = "Suche"

            End Using

            MDIform.Cursor = Cursors.Default

            ' The form closes only after a successful fill; on an exception the error is logged
            ' and this form stays open.
            Me.Close()

        Catch ex As Exception
            Call modSQLReg.LogFile(ex, True, "")
        End Try

    End Sub


    ''' <summary>
    ''' Pressing Enter in any of the four search boxes runs the same search as the button, with the
    ''' text box passed as sender.
    ''' </summary>
    Private Sub txtVolltextsuche_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Enter Then
            cmdSuchen_Click(sender, New System.EventArgs())
        End If

    End Sub

    Private Sub txtSucheAbsender_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Enter Then
            cmdSuchen_Click(sender, New System.EventArgs())
        End If

    End Sub

    Private Sub txtSucheEmpfänger_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Enter Then
            cmdSuchen_Click(sender, New System.EventArgs())
        End If

    End Sub

    Private Sub txtSucheBetreffNachricht_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Enter Then
            cmdSuchen_Click(sender, New System.EventArgs())
        End If

    End Sub

    Private Sub frmeMailSuche_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = "SeldeLin"

    End Sub
End Class
