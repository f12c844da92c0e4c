' Shows a single news entry as a user control. SetData fills the title, area, version and text,
' picks an icon from the change kind and stores the record index. SetIndex and GetIndex read and
' write that same index as text. Hovering over the control moves focus to the news list on
' frmSeldeLinNews.
Option Strict Off
Option Explicit On

Public Class ucNewsControl

    Private MyIndex As Long
    Private UpdateText As String

#Region "Einstellungen"

    Public Sub SetData(Titel As String, Version As String, Modul As String, Text As String, Änderung As String, NewIndex As Long)
        ' Daten des Userforms ändern
        With Me
            .lblBetreff.Text = Titel
            .lblProduktbereich.Text = "Produktbereich: " & Modul
            .lblVersion.Text = "Gültig ab Version: " & Version
            .txtUpdateText.Text = Text

            ' Only these five exact strings set an icon; any other value leaves the current
            ' background image unchanged.
            If Änderung = "Neu" Then
                .PictureBox1.BackgroundImage = My.Resources.Symbol_Add_2
            End If
            If Änderung = "Entfernt" Then
                .PictureBox1.BackgroundImage = My.Resources.Symbol_Delete_21
            End If
            If Änderung = "Geändert" Then
                .PictureBox1.BackgroundImage = My.Resources.Symbol_Refresh_21
            End If
            If Änderung = "Behoben" Then
                .PictureBox1.BackgroundImage = My.Resources.Symbol_Check_21
            End If
            If Änderung = "Info" Then
                .PictureBox1.BackgroundImage = My.Resources.Symbol_Information_21
            End If
        End With
        MyIndex = NewIndex 'der MysqlRS.Index aus Mysql_News, für Änderung im mailing sperren
    End Sub

    Public Sub SetIndex(NewValue As String)
        ' CLng converts numeric text, e.g. "12" becomes 12, and raises an exception for
        ' non-numeric text.
        MyIndex = CLng(NewValue)
    End Sub

    Public Function GetIndex() As String
        ' Returns "0" until SetData or SetIndex has run, since a Long field starts at zero.
        GetIndex = CStr(MyIndex)
    End Function

#End Region


    Private Sub ucNewsControl_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        '# Focus auf das Listview, wenn die Maus über dem Text ist, damit das Mousewheel event funktioniert
        My.Forms.frmSeldeLinNews.lstNews.Focus()
    End Sub
End Class
