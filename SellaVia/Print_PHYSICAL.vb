' Measures the printable area of the printer behind a PrintDocument and turns page margins, given
' in millimetres from the paper edge, into a MarginBounds rectangle relative to that area.
' SetMarginBounds reads the physical offsets and sizes from the device through GetDeviceCaps.
' SetDefaultMarginBounds takes them from the paper size alone, with zero offset. Both overload
' pairs store the document and margins, fill the shared fields and, on an exception, set
' InvalidPrinterException and ExceptionMessage instead of throwing. Drive270 uses the MarginBounds
' and Margins left by the last of these calls, so one of them must run first.
Option Explicit On

Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

'************************************************************************
'  Klasse Print_PHYSICAL
'
'  Problem Während der Entwicklung des HDCTLog wurde festgestellt, daß
'          die Druckeinstellungen auf dem Windows VISTA unterschiedlich
'          zu denen unter XP waren. Das Papierformat auf A4 gesetzt und
'          die Ausrichtung auf horizontal. Die tatsächliche Drukfläche
'          betrug aber nur 280,211 mm x 171,43 mm, aber innerhalb des
'          HDCTLog betrug die breite statt 171,43 mm nur 160,313 mm (~ 11mm
'          weniger als eingestellt).
'          Ursache Microsoft hat bei VISTA die Außenränder in die Druckfläche
'          mit eingebunden.
'
'          Ziel     Mit dieser Klasse sollen die tahtsächlich abdruckbare
'          Fläche ermittelt werden, so daß in den Registrierkarten mittels
'          der RTF-Funktionen die Breiten angegeben werden können.
'
'  Historie
'   13.04.2011 Erfassung Problem und Erstellen der Klasse
'
Public Class Print_PHYSICAL

    ''' <summary>
    ''' GDI call that returns one capability of a device context; the constants below are its
    ''' indices. Sizes in device units are turned into millimetres by multiplying by 25.4 and
    ''' dividing by the matching dots per inch.
    ''' </summary>
    Private Declare Function GetDeviceCaps Lib "gdi32" (ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer
    ''' <summary>
    ''' Distance in device units from the paper edge to the first printable point, horizontally and
    ''' vertically.
    ''' </summary>
    Private Const PHYSICALOFFSETX As Integer = 112
    Private Const PHYSICALOFFSETY As Integer = 113
    ''' <summary>
    ''' HORZSIZE and VERTSIZE are already in millimetres and describe the printable area, so they
    ''' are stored without conversion.
    ''' </summary>
    Private Const HORZSIZE As Integer = 4
    Private Const VERTSIZE As Integer = 6
    Private Const LOGPIXELSX As Integer = 88
    Private Const LOGPIXELSY As Integer = 90
    ''' <summary>
    ''' Full sheet size in device units, including the border the printer cannot reach.
    ''' </summary>
    Private Const PHYSICALWIDTH As Integer = 110
    Private Const PHYSICALHEIGHT As Integer = 111
    <DllImport("gdi32.dll", EntryPoint:="CreateDC")>
    Public Shared Function CreateDC(ByVal lpszDriver As String, ByVal lpszDevice As String, ByVal lpszOutput As String, ByVal lpInitData As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' All values are millimetres once a margin overload has run; the offsets are 0 after
    ''' SetDefaultMarginBounds.
    ''' </summary>
    Private m_OffSet_X, m_OffSet_Y As Double
    Private m_PrintWidth, m_PrintHeight As Double
    Private m_PrintWidth_PHYSICAL, m_PrintHeight_PHYSICAL As Double
    Private m_MarginBounds As New Rectangle
    ''' <summary>
    ''' Margins(left, right, top, bottom) = 15, 10, 10, 20, treated as millimetres here. Every
    ''' margin overload overwrites them with the values it is given, so the one-argument overloads
    ''' reuse the last margins set.
    ''' </summary>
    Private m_Margins As New Margins(15, 10, 10, 20)
    Private m_PrintDocument As PrintDocument
    ''' <summary>
    ''' Set to True by a failure in any margin overload; no path sets it back to False, so it tells
    ''' whether any call on this instance has failed.
    ''' </summary>
    Private m_InvalidPrinterException As Boolean = False
    Private m_ExceptionMessage As String = String.Empty

    Public ReadOnly Property MarginBounds As Rectangle
        Get
            Return m_MarginBounds
        End Get
    End Property

    Public Property PrintDocument As PrintDocument
        Get
            Return m_PrintDocument
        End Get
        Set(value As PrintDocument)
            m_PrintDocument = value
        End Set
    End Property

    Public ReadOnly Property Margins As Margins
        Get
            Return m_Margins
        End Get
    End Property

    Public ReadOnly Property PrintWidth_PHYSICAL As Double
        Get
            Return m_PrintWidth_PHYSICAL
        End Get
    End Property

    Public ReadOnly Property PrintHeight_PHYSICAL As Double
        Get
            Return m_PrintHeight_PHYSICAL
        End Get
    End Property

    Public ReadOnly Property InvalidPrinterException As Boolean
        Get
            Return m_InvalidPrinterException
        End Get
    End Property

    Public ReadOnly Property ExceptionMessage As String
        Get
            Return m_ExceptionMessage
        End Get
    End Property

    ''' <summary>
    ''' Reapplies the margins last stored in m_Margins, so 15/10/10/20 apply until another call
    ''' replaces them.
    ''' </summary>
    Public Sub SetMarginBounds(ByRef PrintDoc As PrintDocument)
        SetMarginBounds(PrintDoc, m_Margins.Left, m_Margins.Right, m_Margins.Top, m_Margins.Bottom)
    End Sub

    Public Sub SetMarginBounds(ByRef PrintDoc As PrintDocument, ByVal Left As Single, _
                               ByVal Right As Single,
                               ByVal Top As Single,
                               ByVal Bottom As Single)

        Try
            Dim hdc As IntPtr = CreateDC("Printer", "Microsoft XPS Document Writer", Nothing, IntPtr.Zero)
            Dim graph As Graphics
            Dim hdcScreen As IntPtr
            Dim AWidth As Double = 0
            Dim ABreite As Double = 0

            graph = PrintDoc.PrinterSettings.CreateMeasurementGraphics
            hdcScreen = graph.GetHdc()


            ABreite = GetDeviceCaps(hdcScreen, PHYSICALWIDTH) * 25.4 / (GetDeviceCaps(hdcScreen, LOGPIXELSX))
            AWidth = ABreite
            graph.ReleaseHdc(hdcScreen)
            graph.Dispose()
        Catch ex As Exception

        End Try

        Try
            Dim graph As Graphics
            Dim hdcScreen As IntPtr

            ' CreateMeasurementGraphics gives a Graphics for the selected printer, and GetHdc
            ' exposes its device context for the GDI queries; ReleaseHdc has to come before the
            ' Graphics is disposed.
            graph = PrintDoc.PrinterSettings.CreateMeasurementGraphics
            hdcScreen = graph.GetHdc()

            ' Document and margins are stored before the device queries, so they are kept even
            ' when a later query throws.
            m_PrintDocument = PrintDoc

            m_Margins.Left = Left
            m_Margins.Right = Right
            m_Margins.Top = Top
            m_Margins.Bottom = Bottom

            ' Converted to millimetres: an offset of 100 device units at 600 dpi gives 100 * 25.4
            ' / 600 = 4.23 mm.
            m_OffSet_X = GetDeviceCaps(hdcScreen, PHYSICALOFFSETX) * 25.4 / (GetDeviceCaps(hdcScreen, LOGPIXELSX))
            m_OffSet_Y = GetDeviceCaps(hdcScreen, PHYSICALOFFSETY) * 25.4 / (GetDeviceCaps(hdcScreen, LOGPIXELSY))
            m_PrintWidth = GetDeviceCaps(hdcScreen, HORZSIZE)
            m_PrintHeight = GetDeviceCaps(hdcScreen, VERTSIZE)

            ' A device reporting 4960 units across at 600 dpi gives 4960 * 25.4 / 600 ≈ 209.97 mm.
            m_PrintWidth_PHYSICAL = GetDeviceCaps(hdcScreen, PHYSICALWIDTH) * 25.4 / (GetDeviceCaps(hdcScreen, LOGPIXELSX))
            m_PrintHeight_PHYSICAL = GetDeviceCaps(hdcScreen, PHYSICALHEIGHT) * 25.4 / (GetDeviceCaps(hdcScreen, LOGPIXELSY))
            graph.ReleaseHdc(hdcScreen)
            graph.PageUnit = GraphicsUnit.Millimeter
            graph.Dispose()

            ' Margins are measured from the paper edge, so the hard offset is subtracted, and a
            ' margin smaller than the offset clamps to 0. The right and bottom edges are measured
            ' from the paper edge too, so the width and height lose the offset as well. Rectangle
            ' holds integers, so each result is rounded to whole millimetres. For example, Left 15
            ' with offset 4.23 gives X 11; Width is min(210 - 4.23 - 11 - 10, HORZSIZE).
            If Not PrintDoc.DefaultPageSettings.Landscape Then
                m_MarginBounds.X = Math.Max(Left - m_OffSet_X, 0)
                m_MarginBounds.Y = Math.Max(Top - m_OffSet_Y, 0)
                m_MarginBounds.Width = Math.Min(m_PrintWidth_PHYSICAL - m_OffSet_X - m_MarginBounds.X - Right, m_PrintWidth)
                m_MarginBounds.Height = Math.Min(m_PrintHeight_PHYSICAL - m_OffSet_Y - m_MarginBounds.Y - Bottom, m_PrintHeight)
            Else
                ' In landscape the top margin sets X and the left margin sets Y, while Right and
                ' Bottom still shorten the width and height.
                m_MarginBounds.X = Math.Max(Top - m_OffSet_X, 0)
                m_MarginBounds.Y = Math.Max(Left - m_OffSet_Y, 0)
                m_MarginBounds.Width = Math.Min(m_PrintWidth_PHYSICAL - m_OffSet_X - m_MarginBounds.X - Right, m_PrintWidth)
                m_MarginBounds.Height = Math.Min(m_PrintHeight_PHYSICAL - m_OffSet_Y - m_MarginBounds.Y - Bottom, m_PrintHeight)
            End If
        Catch ex As Exception
            ' Exceptions are not rethrown; callers have to check InvalidPrinterException and
            ' ExceptionMessage after the call.
            m_InvalidPrinterException = True
            m_ExceptionMessage = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Same as the one-argument SetMarginBounds, but it works from the paper size without querying
    ''' device capabilities.
    ''' </summary>
    Public Sub SetDefaultMarginBounds(ByRef PrintDoc As PrintDocument)
        SetDefaultMarginBounds(PrintDoc, m_Margins.Left, m_Margins.Right, m_Margins.Top, m_Margins.Bottom)
    End Sub

    Public Sub SetDefaultMarginBounds(ByRef PrintDoc As PrintDocument, ByVal Left As Single, _
                                      ByVal Right As Single,
                                      ByVal Top As Single,
                                      ByVal Bottom As Single)
        Try
            Dim graph As Graphics
            m_PrintDocument = PrintDoc
            ' CreateMeasurementGraphics is still called, so an unusable printer raises an
            ' exception here and sets the error flag even though no device values are read.
            graph = PrintDoc.PrinterSettings.CreateMeasurementGraphics

            m_Margins.Left = Left
            m_Margins.Right = Right
            m_Margins.Top = Top
            m_Margins.Bottom = Bottom

            ' No hard margins are assumed: the printable area is the whole sheet and margins count
            ' straight from the paper edge.
            m_OffSet_X = 0
            m_OffSet_Y = 0

            ' PaperSize is in hundredths of an inch, and 0.254 converts to millimetres: 827 x 1169
            ' gives about 210.06 x 296.93 mm.
            m_PrintWidth_PHYSICAL = PrintDoc.DefaultPageSettings.PaperSize.Width * 0.254
            m_PrintHeight_PHYSICAL = PrintDoc.DefaultPageSettings.PaperSize.Height * 0.254
            m_PrintWidth = m_PrintWidth_PHYSICAL
            m_PrintHeight = m_PrintHeight_PHYSICAL

            graph.PageUnit = GraphicsUnit.Millimeter
            graph.Dispose()

            If Not PrintDoc.DefaultPageSettings.Landscape Then
                m_MarginBounds.X = Math.Max(Left - m_OffSet_X, 0)
                m_MarginBounds.Y = Math.Max(Top - m_OffSet_Y, 0)
                ' With zero offset the width is the paper width minus X minus the right margin:
                ' 210.06 - 15 - 10 rounds to 185 for the default margins in portrait.
                m_MarginBounds.Width = Math.Min(m_PrintWidth_PHYSICAL - m_MarginBounds.X - Right, m_PrintWidth)
                m_MarginBounds.Height = Math.Min(m_PrintHeight_PHYSICAL - m_MarginBounds.Y - Bottom, m_PrintHeight)
            Else
                m_MarginBounds.X = Math.Max(Top - m_OffSet_X, 0)
                m_MarginBounds.Y = Math.Max(Left - m_OffSet_Y, 0)
                m_MarginBounds.Width = Math.Min(m_PrintWidth_PHYSICAL - m_MarginBounds.X - Right, m_PrintWidth)
                m_MarginBounds.Height = Math.Min(m_PrintHeight_PHYSICAL - m_MarginBounds.Y - Bottom, m_PrintHeight)
            End If
        Catch ex As Exception
            m_InvalidPrinterException = True
            m_ExceptionMessage = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Rotates drawing on g by 270 degrees and shifts it so that text drawn along x runs upward
    ''' within the margin area. It uses the bounds from the last margin call.
    ''' </summary>
    Public Sub Drive270(ByRef g As Graphics)
        g.RotateTransform(270)
        ' The translation applies before the rotation, so a point (x, y) lands at page (y, D - x)
        ' with D = Width + Left + Right. With Width 185, X 15 and Right 10, D is 210: x = 0 maps
        ' to page y = 210 and x = 210 to y = 0.
        g.TranslateTransform(-m_MarginBounds.Width - m_MarginBounds.Left - m_Margins.Right, 0)
    End Sub

End Class
