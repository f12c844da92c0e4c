' Stand-in for the Windows Script Host shell object (ProgId "WScript.Shell") that the updater
' creates with CreateObject to find the special folders and to write program shortcuts.
' The folders are those of the XDG desktop; a shortcut is written as a desktop entry file.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace IWshRuntimeLibrary

    <ProgId("WScript.Shell")>
    Public Class WshShell

        ''' <summary>The folder the name stands for; it is created when missing.</summary>
        Public ReadOnly Property SpecialFolders(ByVal name As Object) As String
            Get
                Dim home As String = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
                Dim ordner As String
                Select Case CStr(name).ToLowerInvariant()
                    Case "desktop", "allusersdesktop"
                        ordner = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                    Case "startmenu", "programs", "allusersstartmenu", "allusersprograms"
                        ordner = Path.Combine(XdgOrdner("XDG_DATA_HOME", Path.Combine(home, ".local", "share")), "applications")
                    Case "startup", "allusersstartup"
                        ordner = Path.Combine(XdgOrdner("XDG_CONFIG_HOME", Path.Combine(home, ".config")), "autostart")
                    Case Else
                        Return ""
                End Select
                Directory.CreateDirectory(ordner)
                Return ordner
            End Get
        End Property

        Public Function CreateShortcut(ByVal pathLink As String) As WshShortcut
            Return New WshShortcut(pathLink)
        End Function

        Private Shared Function XdgOrdner(ByVal variable As String, ByVal standard As String) As String
            Dim wert As String = Environment.GetEnvironmentVariable(variable)
            Return If(String.IsNullOrEmpty(wert), standard, wert)
        End Function

    End Class

    ''' <summary>A program shortcut, saved as a desktop entry under the name given.</summary>
    Public Class WshShortcut

        Public ReadOnly Property FullName As String
        Public Property TargetPath As String = ""
        Public Property Arguments As String = ""
        Public Property WorkingDirectory As String = ""
        Public Property Description As String = ""
        Public Property Hotkey As String = ""

        Public Sub New(ByVal pathLink As String)
            FullName = pathLink
        End Sub

        Public Sub Save()
            Dim ziel As String = Lokal(FullName)
            Dim zeilen As New List(Of String) From {
                "[Desktop Entry]",
                "Type=Application",
                "Name=" & Path.GetFileNameWithoutExtension(ziel),
                "Exec=""" & Lokal(TargetPath) & """" & If(Arguments = "", "", " " & Arguments),
                "Path=" & Lokal(WorkingDirectory)}
            If Description <> "" Then zeilen.Add("Comment=" & Description)
            File.WriteAllLines(ziel, zeilen)
        End Sub

        ''' <summary>Windows path separators become those of this system.</summary>
        Private Shared Function Lokal(ByVal pfad As String) As String
            Return pfad.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

    End Class

End Namespace
