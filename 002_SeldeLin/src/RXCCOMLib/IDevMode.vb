' Declares a COM interface for a device-mode settings object, along with two enumerations that its
' properties use. The properties cover paper, resolution, cropping, image format, named format
' parameters, tone, and how output is saved and named. The TypeIdentifier attributes match these
' types to the type library's by GUID and name.
Imports SeldeLin
Imports System.Runtime.InteropServices


Namespace Global.RXCCOMLib
  ''' <summary>
  ''' ComImport and Guid bind this interface to the existing COM interface. Callers bind by the
  ''' DispId values, so those values must not change. Ids 3 and 4 are unused.
  ''' </summary>
  <ComImport()> _
  <Guid("B708BD04-E18F-4DD9-AF22-693F7D331D67")> _
  <TypeIdentifier()> _
  Public Interface IDevMode

    <DispId(1)> Property PaperForm() As Integer
    <DispId(2)> Property PaperOrientation() As Integer

    <DispId(5)> Property HorzResolution() As Integer
    <DispId(6)> Property VertResolution() As Integer

    <DispId(7)> Property Crop() As Integer
    <DispId(8)> Property Format() As ImageFormat
    ''' <summary>
    ''' Default indexed property, so a parameter is read or written as obj(name). Name and value
    ''' both cross as BSTR strings.
    ''' </summary>
    <DispId(9)> Default Property FormatParameter(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal pName As String) As <MarshalAs(UnmanagedType.BStr)> String

    <DispId(10)> Property Brightness() As Integer
    <DispId(11)> Property Contrast() As Integer
    <DispId(12)> Property Gamma() As Double

    <DispId(13)> Property SaveModel() As SaveModel
    <DispId(14)> Property OutputFileName() As <MarshalAs(UnmanagedType.BStr)> String
    <DispId(15)> Property CollisionResolution() As CollisionResolution

    <DispId(16)> Property PostPrintApplication() As <MarshalAs(UnmanagedType.BStr)> String

    <DispId(17)> Sub [Set]()

  End Interface

End Namespace

Namespace Global.RXCCOMLib
  <TypeIdentifier("cdd14198-e1c1-4514-b180-e4887146a403", "RXCCOMLib.ImageFormat")> _
  Public Enum ImageFormat As Integer
    format_BMP = 1112363040
    format_GIF = 1195984416
    format_PNG = 1347307296
    format_JNG = 1246644000
    format_JPEG = 1246774599
    format_PBM = 1346522400
    format_PGM = 1346850080
    format_PPM = 1347439904
    format_JBIG2 = 1245857586
    format_JPEG2K = 1246769739
    format_WBMP = 1463962960
    format_PCX = 1346590752
    format_DCX = 1145264160
    format_TGA = 1196704032
    format_TIFF = 1414088262
    format_Number = 1414088263
  End Enum

  <TypeIdentifier("cdd14198-e1c1-4514-b180-e4887146a403", "RXCCOMLib.SaveModel")> _
  Public Enum SaveModel As Integer
    perDocument = 0
    perPage = 1
  End Enum
End Namespace
