' Stand-in for the imaging library GdPicture 12 (enumerations of the viewer, thumbnail,
' printing, scanning and OCR calls), written from the calls the program makes. The designer
' files set several of them as plain numbers; those numbers are named here.

Public Enum DocumentType
    DocumentTypeUnknown = 0
    DocumentTypeBitmap = 1
    DocumentTypePDF = 2
End Enum

''' <summary>Smoothing of the displayed page: 0 nearest neighbour, 4 bilinear, 64 bicubic
''' (the values the designers set).</summary>
Public Enum DisplayQuality
    DisplayQualityLow = 0
    DisplayQualityBilinear = 4
    DisplayQualityBicubic = 64
End Enum

''' <summary>Where a page smaller than the viewer sits (the designers set 2, centred).</summary>
Public Enum ViewerDocumentAlignment
    DocumentAlignmentTopLeft = 0
    DocumentAlignmentTop = 1
    DocumentAlignmentCenter = 2
End Enum

Public Enum ViewerDocumentPosition
    DocumentPositionTopLeft = 0
    DocumentPositionTop = 1
    DocumentPositionCenter = 2
End Enum

''' <summary>0 is the resting mode the code returns to; 1 draws a selection rectangle; 2 (set
''' by the designers) drags the page.</summary>
Public Enum ViewerMouseMode
    MouseModeDefault = 0
    MouseModeAreaSelection = 1
    MouseModePan = 2
End Enum

''' <summary>0 zooms with the wheel, 1 scrolls (the designers set both).</summary>
Public Enum ViewerMouseWheelMode
    MouseWheelModeZoom = 0
    MouseWheelModeVerticalScroll = 1
End Enum

''' <summary>1 shows the page at its size, 2 fits it into the viewer, 3 fits its width,
''' 5 uses the Zoom property.</summary>
Public Enum ViewerZoomMode
    ZoomMode100 = 1
    ZoomModeFitToViewer = 2
    ZoomModeWidthViewer = 3
    ViewerZoomModeFitToViewerWidth = 3
    ZoomModeCustom = 4
    ZoomModeHeightViewer = 5
End Enum

Public Enum MouseButton
    MouseButtonNone = 0
    MouseButtonLeft = 1
    MouseButtonRight = 2
    MouseButtonMiddle = 4
End Enum

Public Enum PdfRasterizerEngine
    All = 65535
End Enum

''' <summary>1 (the number the callers pass) fits the page into the paper.</summary>
Public Enum PrintSizeOption
    PrintSizeOptionNormal = 0
    PrintSizeOptionFit = 1
    ScaleImageToFitPaper = 1
    PrintSizeOptionActualSize = 2
End Enum

Public Enum TextAlignment
    TextAlignmentNear = 0
    TextAlignmentCenter = 1
    TextAlignmentFar = 2
End Enum

Public Enum ThumbnailAlignment
    ImageFitToThumbnail = 0
    ImageOriginalSize = 2
End Enum

Public Enum OCRContext
    OCRContextDefault = 0
    OCRContextDocument = 1
End Enum

Public Enum TwainDuplexMode
    TWDX_NONE = 0
    TWDX_1PASSDUPLEX = 1
End Enum

Public Enum TwainPixelType
    TWPT_BW = 0
    TWPT_GRAY = 1
    TWPT_RGB = 2
End Enum

''' <summary>The states of a scan session, in the order they are passed through; the code
''' loops while the state is above TWAIN_SOURCE_ENABLED (5).</summary>
Public Enum TwainStatus
    TWAIN_PRESESSION = 1
    TWAIN_SM_LOADED = 2
    TWAIN_SM_OPEN = 3
    TWAIN_SOURCE_OPEN = 4
    TWAIN_SOURCE_ENABLED = 5
    TWAIN_TRANSFER_READY = 6
    TWAIN_TRANSFERRING = 7
End Enum
