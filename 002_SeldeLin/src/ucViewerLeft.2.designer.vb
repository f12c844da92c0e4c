Partial Class ucViewerLeft
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents RotierenUm90ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents SpiegelnToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FreihandZeichnenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MarkierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RahmenZiehenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TextSchreibenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StempelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ErledigtToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WirdBearbeitetToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZuIhrerInformationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TestToolStripMenuItem As ToolStripSeparator
    Friend WithEvents PraxisStempelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LinieZeichnenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PfeilSetzenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LinealVerwendenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NixToolStripMenuItem As ToolStripSeparator
    Friend WithEvents KopierenInDieZwischenablageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExportierenAlsPDFToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PerEMailVersendenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Nix1ToolStripMenuItem As ToolStripSeparator
    Friend WithEvents LöschenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HelligkeitKontrastÄndernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZumBrennenVormerkenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents OriginalAnzeigenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OriginalWiederherstellenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents pnlVideo As Panel
    Friend WithEvents cmdVideo As Button
    Friend WithEvents VideoBar As Panel
    Friend WithEvents TrackBar1 As TrackBar
    Friend WithEvents cmdStop As Button
    Friend WithEvents cmdPause As Button
    Friend WithEvents cmdPlay As Button
    Friend WithEvents vcx As AxVIDEOCAPXLib.AxVideoCapX
    Friend WithEvents tmrVideo As Timer
    Friend WithEvents DokumentOderBildAnWordSendenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Button1 As Button
    Friend WithEvents BereichPerOCRAuslesenToolStripMenuItem As ToolStripMenuItem

End Class
