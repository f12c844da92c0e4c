''' <summary>
''' Header bar with icon, title and description. Each property setter updates its control right
''' away, so the getter returns the last value assigned.
''' </summary>
Public Class ucPnlHeader
    Private Sub pnlHeader_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
    Private _imgHeader As Image


    ''' <summary>Übernimmt das Bild im Image-Header-Bereich.</summary>
    Public Property HeaderImage() As Image
        Get
            Return _imgHeader
        End Get
        Set(Value As Image)
            _imgHeader = Value
            imgIcon.Image = _imgHeader
        End Set
    End Property

    Private _TextHeader1 As String


    ''' <summary>Setzt den Titel des ersten Labels im Header.</summary>
    Public Property HeaderText1() As String
        Get
            Return _TextHeader1
        End Get
        Set(Value As String)
            _TextHeader1 = Value
            lblAssistentHeader1.Text = _TextHeader1
        End Set
    End Property
    Private _TextHeader2 As String

    ''' <summary>Setzt den Text im zweiten Label des Headers.</summary>
    Public Property HeaderText2() As String
        Get
            Return _TextHeader2
        End Get
        Set(Value As String)
            _TextHeader2 = Value
            lblAssistentHeader2.Text = _TextHeader2
        End Set
    End Property

    ''' <summary>Skaliert die Position der Labels im Header bei einer Größenveränderung neu auf.</summary>
    Private Sub pnlHeader_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps a 20 px right margin. At width 599 with Left 100, the description label becomes
        ' 479 px wide.
        lblAssistentHeader2.Width = Me.Width - lblAssistentHeader2.Left - 20
        ' The separator line always spans the full width, replacing the designer value of 509 on
        ' every resize.
        line.X2 = Me.Width
    End Sub
End Class
