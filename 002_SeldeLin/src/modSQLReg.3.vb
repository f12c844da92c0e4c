Imports MySql.Data.MySqlClient

''' <summary>
''' Die Teile von modSQLReg, die Formulare von SeldeLin brauchen: Fehleranzeige und Hauptfenster.
''' </summary>
Partial Module modSQLReg

    ''' <summary>
    ''' Schreibt einen Fehler ins Protokoll (NLog) und zeigt ihn mit Anzeigen = True im
    ''' Fehlerfenster an, von dem aus er an den Support gemeldet werden kann.
    ''' </summary>
    Public Sub LogFile(ByVal ex As Exception, Optional ByVal Anzeigen As Boolean = False, Optional ByVal Text As String = "")
        logger.Error(ex, Text)
        If Anzeigen Then
            frmError.Visible = False
            frmError.txtFehler.Text = ex.ToString()
            frmError.txtException.Text = Text
            frmError.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Bindet Fortschrittsbalken, Statustext und Versionsanzeige des Hauptfensters an dessen
    ''' Eigenschaften Pb1Max, Pb1Value, Pb1Visible, Pb1ProgressbarStyle, Pb1Lable, Pb1lableVisible
    ''' und Version.
    ''' </summary>
    Public Sub SetDatabinding()
        With MDIform
            .pb1.DataBindings.Add("Maximum", MDIform, "Pb1Max", False, DataSourceUpdateMode.Never)
            .pb1.DataBindings.Add("Value", MDIform, "Pb1Value", False, DataSourceUpdateMode.Never)
            .pb1.DataBindings.Add("Visible", MDIform, "Pb1Visible", False, DataSourceUpdateMode.Never)
            .pb1.DataBindings.Add("Style", MDIform, "Pb1ProgressbarStyle", False, DataSourceUpdateMode.Never)
            .Status.DataBindings.Add("Text", MDIform, "Pb1Lable", False, DataSourceUpdateMode.Never)
            .Status.DataBindings.Add("Visible", MDIform, "Pb1lableVisible", False, DataSourceUpdateMode.Never)
            .txtVersion.DataBindings.Add("Text", MDIform, "Version", False, DataSourceUpdateMode.Never)
        End With
    End Sub

    Private TooltipAngezeigt As MDIFormButton

    ''' <summary>
    ''' Gesperrte Schaltflächen erhalten keine Mausereignisse; die Menüband-Gruppe zeigt deshalb
    ''' beim Überfahren den Tooltip (Ttip) der gesperrten Schaltfläche selbst an.
    ''' </summary>
    Public Sub ToolTipOnDisabledMDIFormButtonInRibbonGroup(ByVal btn As MDIFormButton)
        Dim Gruppe As Control = btn.Parent
        If Gruppe Is Nothing Then Exit Sub
        Dim Punkt As Point = Gruppe.PointToClient(Control.MousePosition)
        If Not btn.Enabled AndAlso btn.Bounds.Contains(Punkt) Then
            If TooltipAngezeigt IsNot btn Then
                btn.Ttip.Show(btn.Ttip.GetToolTip(btn), Gruppe, Punkt.X, Punkt.Y + 20)
                TooltipAngezeigt = btn
            End If
        ElseIf TooltipAngezeigt Is btn Then
            btn.Ttip.Hide(Gruppe)
            TooltipAngezeigt = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Legt ein Fenster in der Z-Reihenfolge ganz nach oben (hWndInsertAfter -1, dauerhaft) oder
    ''' nimmt das wieder zurück (-2); Lage und Größe bleiben.
    ''' </summary>
    Public Function SetWindowPos(ByVal hWnd As Long, ByVal hWndInsertAfter As Long, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As Integer) As Boolean
        Dim Fenster As Form = TryCast(Control.FromHandle(New IntPtr(hWnd)), Form)
        If Fenster Is Nothing Then Return False
        If hWndInsertAfter = -1 Then
            Fenster.TopMost = True
        ElseIf hWndInsertAfter = -2 Then
            Fenster.TopMost = False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Führt einen SQL-Befehl ohne Ergebnismenge aus und gibt die Zahl der geänderten Zeilen zurück.
    ''' Ein Fehler wird angezeigt und mit -1 gemeldet.
    ''' </summary>
    Public Function ExecuteSQLCommand(ByVal SQL As String) As Integer
        Try
            Using Verbindung As MySqlConnection = OeffneSeldeLinDatenbankVerbindung()
                Verbindung.Open()
                Using Befehl As New MySqlCommand(SQL, Verbindung)
                    Return Befehl.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            LogFile(ex, True, "ExecuteSQLCommand")
            Return -1
        End Try
    End Function

End Module
