''' <summary>
''' Only hosts the DICOM viewer control set up in the designer.
''' </summary>
Public Class frmDICOM

End Class
