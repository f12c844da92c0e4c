''' <summary>
''' Schaltfläche des Menübands im Hauptfenster mit eigenem Tooltip (Ttip). Der Tooltip wird auch
''' für die gesperrte Schaltfläche gesetzt; die Menüband-Gruppe zeigt ihn dann an
''' (modSQLReg.ToolTipOnDisabledMDIFormButtonInRibbonGroup).
''' </summary>
Public Class MDIFormButton
    Inherits Elegant.Ui.Button

    Public ReadOnly Ttip As New ToolTip

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then Ttip.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
