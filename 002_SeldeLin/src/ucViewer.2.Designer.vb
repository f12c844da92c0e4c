Partial Class ucViewer
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents RotierenUm90ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpiegelnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FreihandZeichnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarkierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RahmenZiehenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextSchreibenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StempelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErledigtToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WirdBearbeitetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZuIhrerInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TestToolStripMenuItem As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PraxisStempelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinieZeichnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PfeilSetzenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinealVerwendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NixToolStripMenuItem As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents KopierenInDieZwischenablageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportierenAlsPDFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PerEMailVersendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Nix1ToolStripMenuItem As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelligkeitKontrastÄndernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZumBrennenVormerkenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OriginalAnzeigenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OriginalWiederherstellenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlVideo As System.Windows.Forms.Panel

    Friend WithEvents cmdVideo As System.Windows.Forms.Button
    Friend WithEvents VideoBar As System.Windows.Forms.Panel
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents cmdStop As System.Windows.Forms.Button
    Friend WithEvents cmdPause As System.Windows.Forms.Button
    Friend WithEvents cmdPlay As System.Windows.Forms.Button
    Friend WithEvents vcx As AxVIDEOCAPXLib.AxVideoCapX
    Friend WithEvents tmrVideo As System.Windows.Forms.Timer
    Friend WithEvents DokumentOderBildAnWordSendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents BereichPerOCRAuslesenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
