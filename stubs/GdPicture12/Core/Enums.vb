' Stand-in for the imaging library GdPicture (enumerations), written from the calls the
' programs make. The numbers are the ones the callers pass as plain numbers.

Public Enum GdPictureStatus
    OK = 0
    GenericError = 1
    InvalidParameter = 2
    FileNotFound = 10
    UnknownImageFormat = 11
End Enum

Public Enum DocumentFormat
    DocumentFormatUNKNOWN = 0
    DocumentFormatBMP = 1
    DocumentFormatPNG = 2
    DocumentFormatTIFF = 3
    DocumentFormatPBM = 4
    DocumentFormatPDF = 5
    ''' <summary>Saved with a quality of 1 to 100 (ImageModule passes 7 with 97).</summary>
    DocumentFormatJPEG = 7
End Enum

''' <summary>The numbers are the TIFF compression tag values; 4 is the fax compression that
''' the fax paths pass as a plain number.</summary>
Public Enum TiffCompression
    TiffCompressionAUTO = -1
    TiffCompressionCCITT3 = 3
    TiffCompressionCCITT4 = 4
    TiffCompressionLZW = 5
    TiffCompressionJPEG = 7
End Enum
