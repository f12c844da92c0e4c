''' <summary>
''' Docks itself to fill the MDI parent form as a child window, then on Load gives the ucAufgaben
''' calendar a background colour from modSQLReg, shows its today button, and switches on the
''' data-loading timers of ucKontakte and ucAufgaben.
''' </summary>
Public Class frmMainScreen

    Private Sub ucKontakte_Load(sender As Object, e As EventArgs)
         
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.MdiParent = MDIform
        Me.Dock = DockStyle.Fill

    End Sub

    Private Sub frmMainScreen_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Style laden
        LoadUserFormStyle()

        Me.ucKontakte.tmrLoadData.Enabled = True
        Me.ucAufgaben.tmLoadData.Enabled = True

    End Sub

    Private Sub frmMainScreen_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub

    Public Sub LoadUserFormStyle()
        Me.ucAufgaben.Calendar1.BackColor = modSQLReg.BackColorControls1
        Me.ucAufgaben.Calendar1.TodayButtonVisible = True
    End Sub

End Class
