Imports System.Drawing.Printing
Imports System.Drawing

''' <summary>
''' Draws report pages onto the graphics of the PrintPageEventArgs handed to prSetPrintInit, using
''' state shared by every routine: a current font and pen, four margins, an x/y print cursor, and
''' fifteen tab stops with column widths derived from them. Low-level routines move the cursor, set
''' tabs and place text left-, right- or center-aligned in a column, trimming it one character at a
''' time until it fits. Higher-level routines build headers, channel, preset and port tables and
''' footers, reading printService.ActiveDevicePrintData or a DataGridView. prSetPrintInit must run
''' for each page before anything draws, and the margins should be set too, since margin-relative
''' calls add them. Many routines overwrite the left margin, font, pen and tabs, so each call
''' inherits what the previous one left.
''' </summary>
Module PrintUtil

    ' common functions that might be useful in any printing.

    Private enum DataGrid_InDev_Col_Index
        ID = 0
        ACTIVE = 1
        STEREOLINK = 2
        CHANNELNAME = 3
        SLOT = 4
        MICMUTE = 5
        MICGAIN = 6
        MICPHASE = 7
        MICLOWCUT = 8
        MICPAD = 9
        MIC48V = 10
    End Enum

    Private enum DataGrid_OutDev_Col_Index
        ID = 0
        ACTIVE = 1
        STEREOLINK = 2
        SLOT = 3
        CHANNELNAME = 4
        DEVICENAME = 5
    End Enum

    Private enum DataGrid_FirmUpd_Col_Index
        DEVICE_ONLY = 0
        LOCATION_ONLY = 1
        USERLABEL = 2
        CURRENT_FIRMWARE_VERSION = 70
        CURRENT_FIRMWARE_CRC = 72
        CURRENT_BOOTLOADER_VERSION = 73
        CURRENT_BOOTLOADER_CRC = 75
    End Enum


    ''' <summary>
    ''' Marker cut out of device names before printing; the name is cut at the marker's first
    ''' occurrence, so the marker and everything after it are dropped.
    ''' </summary>
    Private Const UNWANTED_DEVNAMESTR As String = "(New Device)"

    ''' <summary>
    ''' Page margins in page coordinates, set by prSetMyMargins. Left and top are the origin for
    ''' every MarginRel call, and right sets the width of right-aligned header and footer columns.
    ''' Several table routines overwrite the left margin with their posXY.X, and that value then
    ''' stays in force for later calls.
    ''' </summary>
    Private marginLSingle, marginTSingle, marginRSingle, marginBSingle As Single
    ''' <summary>
    ''' Print cursor in page coordinates; text is drawn with its top-left corner here, and column
    ''' routines set only x, so y stays on the current row until a line step.
    ''' </summary>
    Private xPrintLocSingle, yPrintLocSingle As Single
    ''' <summary>
    ''' Line steps of the current font. prSetFont recomputes all three, but prSetPrintInit sets only
    ''' the full height, so the half and quarter steps stay as the last prSetFont call left them.
    ''' </summary>
    Private lineHeightSingle, lineHeightHalf, lineHeightQuarter As Single

    ''' <summary>
    ''' Current font and pen used by every draw and measure; prSetFont replaces the font with a new
    ''' instance on each call.
    ''' </summary>
    Private curFont As Font
    Private curPen As Pen
    Private ownsFont, ownsPen As Boolean
    Private curBrushes As SolidBrush
    Private textString As String


    ''' <summary>
    ''' Page event captured by prSetPrintInit; every draw and measure goes through its Graphics, so
    ''' it must belong to the page being printed.
    ''' </summary>
    Private local_e As PrintPageEventArgs

    ''' <summary>
    ''' Tab stops relative to the left margin, indexed 0 to TABMAX inclusive, so each array holds
    ''' fifteen entries. curWidthArray(n) is the gap from tab n-1 to tab n, and entry 0 is tab 0
    ''' measured from zero.
    ''' </summary>
    Private curTabArray(TABMAX) As Single
    Private curWidthArray(TABMAX) As Single


    ' extensive high level "utilities" use them to specific form purposes.

    Private textBrush As New SolidBrush(Color.Black)
    ''' <summary>
    ''' Source of ActiveDevicePrintData for the device report routines; captured when the module is
    ''' first initialized and read again by printUtil_Init.
    ''' </summary>
    Private printService As PrintService = IxsaBexMDIParent.myPrintService
    Friend pageCountInt As Integer = 1

    ''' <summary>
    ''' Default page layout in page coordinates; the printable width is 770 - 70 = 700, the same
    ''' width prDeviceDetailHeader uses for its frame. LEFT_PRINT_MARGIN is also reused as a 70-unit
    ''' tab stop in three tables, and TOP_PRINT_MARGIN as a 100-unit label width in the overview
    ''' header.
    ''' </summary>
    Friend Const LEFT_PRINT_MARGIN As Single = 70.0F
    Friend Const RIGHT_PRINT_MARGIN As Single = 770.0F
    Friend Const TOP_PRINT_MARGIN As Single = 100.0F
    Friend Const BOTTOM_PRINT_MARGIN As Single = 1000.0F
    ''' <summary>
    ''' Highest tab index; the tab arrays hold TABMAX + 1 entries, and prSetAllTabsMarginRel takes
    ''' exactly that many stops.
    ''' </summary>
    Friend Const TABMAX As Integer = 14


#Region "support calls for printService"

    ''' <summary>
    ''' Inclusive upper bounds for the port-name loops: 9 gives ten rows and 3 gives four, so the
    ''' port lists must hold at least that many entries.
    ''' </summary>
    Friend MH10_PORT_ID_MAX As Integer = 9
    Friend ASI_PORT_ID_MAX As Integer = 3

#End Region


#Region "Low Level Printing utilities"

    ''' <summary>
    ''' Reads the MDI parent's print service again, so later reports use the instance it holds at
    ''' call time rather than the one captured when the module was initialized.
    ''' </summary>
    Friend Sub printUtil_Init()
        printService = IxsaBexMDIParent.myPrintService
    End Sub

    ''' <summary>
    ''' Must run at the start of every page: it zeroes all tabs and widths, binds the page graphics,
    ''' and sets the font, pen and full line height from the caller's objects.
    ''' </summary>
    Public Sub prSetPrintInit(ByVal prFont As Font, ByVal prPen As Pen, ByVal e As PrintPageEventArgs)
        Dim ii As Integer

        For ii = 0 To TABMAX
            curTabArray(ii) = 0.0
            curWidthArray(ii) = 0.0
        Next ii

        local_e = e
        If ownsFont Then curFont.Dispose()
        If ownsPen Then curPen.Dispose()
        curFont = prFont
        curPen = prPen
        ownsFont = False
        ownsPen = False

        ' Only the full step is set here; until prSetFont runs, prVertHalfLine and
        ' prVertQuarterLine use the steps from the previous font.
        lineHeightSingle = curFont.GetHeight()
    End Sub

    ''' <summary>
    ''' Replaces the current font and recomputes the line steps from its height; a font whose height
    ''' is 16 gives steps of 16, 8 and 4. Line advances that follow use the new font, so a font
    ''' change placed before prCRLF sets that line's height.
    ''' </summary>
    Public Sub prSetFont(ByVal fontName As String, ByVal fontSize As Integer, Optional ByVal fontStyle As FontStyle = FontStyle.Regular)

        If ownsFont Then curFont.Dispose()
        curFont = New Font(fontName, fontSize, fontStyle)
        ownsFont = True

        lineHeightSingle = curFont.GetHeight
        lineHeightHalf = lineHeightSingle / 2
        lineHeightQuarter = lineHeightSingle / 4
    End Sub

    Public Sub prSetPen(ByVal prPen As Pen)
        If ownsPen Then curPen.Dispose()
        curPen = prPen
        ownsPen = False
    End Sub

    ''' <summary>
    ''' Sets all four margins in page coordinates; left and top become the origin for the MarginRel
    ''' setters, line starts, rules and rectangles.
    ''' </summary>
    Public Sub prSetMyMargins(ByVal left As Single, ByVal top As Single, ByVal right As Single, ByVal bottom As Single)
        marginLSingle = left
        marginTSingle = top
        marginRSingle = right
        marginBSingle = bottom
    End Sub

    Public Sub prSetLeftMargin(ByVal left As Single)
        marginLSingle = left
    End Sub

    Public Sub prSetTopMargin(ByVal top As Single)
        marginTSingle = top
    End Sub

    ''' <summary>
    ''' MarginRel setters place the cursor relative to the left and top margins, PositionRel setters
    ''' move it from where it already is, and Abs setters take page coordinates directly.
    ''' </summary>
    Public Sub prSetXYMarginRel(ByVal relX As Single, ByVal relY As Single)
        xPrintLocSingle = relX + marginLSingle
        yPrintLocSingle = relY + marginTSingle
    End Sub

    Public Sub prSetXMarginRel(ByVal relX As Single)
        xPrintLocSingle = relX + marginLSingle
    End Sub

    Public Sub prSetYMarginRel(ByVal relY As Single)
        yPrintLocSingle = relY + marginTSingle
    End Sub

    ''' <summary>
    ''' Moves the cursor by an offset from its current position, for example 10 right and 5 down.
    ''' </summary>
    Public Sub prSetXYPositionRel(ByVal relX As Single, ByVal relY As Single)
        xPrintLocSingle = relX + xPrintLocSingle
        yPrintLocSingle = relY + yPrintLocSingle
    End Sub

    Public Sub prSetXPositionRel(ByVal relX As Single)
        xPrintLocSingle = relX + xPrintLocSingle
    End Sub

    Public Sub prSetYPositionRel(ByVal relY As Single)
        yPrintLocSingle = relY + yPrintLocSingle
    End Sub

    Public Sub prSetXYAbs(ByVal absX As Single, ByVal absY As Single)
        xPrintLocSingle = absX
        yPrintLocSingle = absY
    End Sub

    Public Sub prSetXPAbs(ByVal absX As Single)
        xPrintLocSingle = absX
    End Sub

    Public Sub prSetYAbs(ByVal absY As Single)
        yPrintLocSingle = absY
    End Sub

    ''' <summary>
    ''' Inverse of prSetYMarginRel: the cursor's y measured from the top margin, used by
    ''' prDeviceDetailHeader to compare how far two header blocks reached.
    ''' </summary>
    Public Function prGetYMarginRel() As Single
        Return (yPrintLocSingle - marginTSingle)
    End Function

    ''' <summary>
    ''' Starts a new line: x returns to the left margin and y advances one full line of the current
    ''' font.
    ''' </summary>
    Public Sub prCRLF()
        xPrintLocSingle = marginLSingle
        yPrintLocSingle += lineHeightSingle
    End Sub

    ''' <summary>
    ''' Half-line step that the tables use as extra spacing after each row and below each header
    ''' rule.
    ''' </summary>
    Public Sub prVertHalfLine()
        yPrintLocSingle += lineHeightHalf
    End Sub

    Public Sub prVertQuarterLine()
        yPrintLocSingle += lineHeightQuarter
    End Sub


    ''' <summary>
    ''' Loads fifteen tab stops measured from the left margin and derives column widths. Stops left
    ''' out default to 0, and any stop lower than the highest so far is raised to it. Trailing
    ''' defaults therefore collapse onto the last real tab with zero width. Example: (0, 30, 80)
    ''' gives tabs 0, 30, 80, 80, ... and widths 0, 30, 50, 0, ...
    ''' </summary>
    Public Sub prSetAllTabsMarginRel(ByVal t0 As Single, Optional ByVal t1 As Single = 0.0, Optional ByVal t2 As Single = 0.0, _
        Optional ByVal t3 As Single = 0.0, Optional ByVal t4 As Single = 0.0, Optional ByVal t5 As Single = 0.0, _
        Optional ByVal t6 As Single = 0.0, Optional ByVal t7 As Single = 0.0, Optional ByVal t8 As Single = 0.0, _
        Optional ByVal t9 As Single = 0.0, Optional ByVal t10 As Single = 0.0, Optional ByVal t11 As Single = 0.0, _
        Optional ByVal t12 As Single = 0.0, Optional ByVal t13 As Single = 0.0, Optional ByVal t14 As Single = 0.0)
        Dim jj As Integer

        Dim besTab As Single = 0.0
        Dim prevTab As Single = 0.0

        curTabArray(0) = t0
        curTabArray(1) = t1
        curTabArray(2) = t2
        curTabArray(3) = t3
        curTabArray(4) = t4
        curTabArray(5) = t5
        curTabArray(6) = t6
        curTabArray(7) = t7
        curTabArray(8) = t8
        curTabArray(9) = t9
        curTabArray(10) = t10
        curTabArray(11) = t11
        curTabArray(12) = t12
        curTabArray(13) = t13
        curTabArray(TABMAX) = t14

        For jj = 0 To TABMAX
            If curTabArray(jj) >= besTab Then  'clean up tabs to make a monotonic set of widths...
                besTab = curTabArray(jj)
            Else
                curTabArray(jj) = besTab
            End If
            ' Width of column jj is its gap back to the previous stop after the monotonic fix;
            ' width 0 is tab 0 itself.
            curWidthArray(jj) = curTabArray(jj) - prevTab
            If curWidthArray(jj) < 0.0 Then
                curWidthArray(jj) = 0.0
            End If
            prevTab = curTabArray(jj)
        Next jj
    End Sub

    ''' <summary>
    ''' Returns a stored stop relative to the left margin; the index must lie in 0 to TABMAX.
    ''' </summary>
    Function prGetTab(ByVal tabStopNum As Integer) As Single
        Return curTabArray(tabStopNum)
    End Function

    ''' <summary>
    ''' Draws at the cursor with no column fitting, then returns x to the left margin and moves down
    ''' one line.
    ''' </summary>
    Public Sub prTextCRLF(ByVal textStr As String)
        local_e.Graphics.DrawString(textStr, curFont, textBrush, xPrintLocSingle, yPrintLocSingle)
        prCRLF()
    End Sub

    ''' <summary>
    ''' Draws at the cursor without truncating and without moving the cursor.
    ''' </summary>
    Public Sub prText(ByVal textStr As String)
        local_e.Graphics.DrawString(textStr, curFont, textBrush, xPrintLocSingle, yPrintLocSingle)
    End Sub

    ''' <summary>
    ''' Left-aligns text in the column that starts at tab tabNum and runs to tab tabNum+1, after an
    ''' optional left pad. Only x is set, so several column calls fill one row before prCRLF moves
    ''' down.
    ''' </summary>
    Public Sub prColText(ByVal tabNum As Integer, ByVal textStr As String, Optional ByVal begPad As Single = 0.0)
        Dim layoutRect As New SizeF
        Dim prfmt As StringFormat = StringFormat.GenericTypographic
        Dim curColumWidth As Single

        ' The last tab has no following stop, so its width is taken as zero and any text with a
        ' positive measured width is truncated against it.
        If tabNum = TABMAX Then
            curColumWidth = 0.0
        Else
            curColumWidth = curWidthArray(tabNum + 1)
        End If

        ' Measured with GenericTypographic and a 1000-unit layout width, so the width excludes the
        ' extra padding the default format adds.
        layoutRect = local_e.Graphics.MeasureString(textStr, curFont, 1000, prfmt)

        ' Pad counts against the width. Example: a column from 30 to 80 is 50 wide, so text
        ' measuring 48 with pad 4 totals 52 and is trimmed until text plus pad is at most 50.
        If ((layoutRect.Width + begPad) > curColumWidth) Then
            textStr = prTruncateString(textStr, curColumWidth, begPad)
        End If


        ' x becomes left margin plus tab plus pad; for tab 80 with pad 4 and margin 70 the text
        ' starts at 154.
        prSetXMarginRel(curTabArray(tabNum))
        xPrintLocSingle += begPad
        local_e.Graphics.DrawString(textStr, curFont, textBrush, xPrintLocSingle, yPrintLocSingle)
    End Sub

    ''' <summary>
    ''' Right-aligns text so it ends endPad before tab tabNum. The column is the span from tab
    ''' tabNum-1 to tab tabNum, so its width is curWidthArray(tabNum), and tabNum 0 spans from the
    ''' left margin.
    ''' </summary>
    Public Sub prColTextRight(ByVal tabNum As Integer, ByVal textStr As String, Optional ByVal endPad As Single = 0.0)
        Dim layoutRect As New SizeF
        Dim prfmt As StringFormat = StringFormat.GenericTypographic
        Dim curColumWidth As Single

        curColumWidth = curWidthArray(tabNum)

        layoutRect = local_e.Graphics.MeasureString(textStr, curFont, 1000, prfmt)

        If ((layoutRect.Width + endPad) > curColumWidth) Then
            textStr = prTruncateString(textStr, curColumWidth, endPad)
            ' Measured again after trimming, because the left edge is computed from the final
            ' width.
            layoutRect = local_e.Graphics.MeasureString(textStr, curFont, 1000, prfmt)
        End If

        ' Example: tab 230, text 40 wide and pad 10 put the left edge 180 past the left margin.
        prSetXMarginRel(curTabArray(tabNum) - layoutRect.Width - endPad)

        ' Drawn with the same typographic format that measured it, so the right edge lands where
        ' the width calculation placed it.
        local_e.Graphics.DrawString(textStr, curFont, textBrush, xPrintLocSingle, yPrintLocSingle, prfmt)
    End Sub

    ''' <summary>
    ''' Centers text between tab tabNum-1 and tab tabNum. begPad shifts it right and endPad shifts
    ''' it left, and both together count against the column width. tabNum must be at least 1, since
    ''' tab tabNum-1 is read.
    ''' </summary>
    Public Sub prColTextCenter(ByVal tabNum As Integer, ByVal textStr As String, Optional ByVal begPad As Single = 0.0, Optional ByVal endPad As Single = 0.0)
        Dim layoutRect As New SizeF
        Dim prfmt As StringFormat = StringFormat.GenericTypographic
        Dim centerLenSingle As Single
        Dim curColumWidth As Single
        Dim myPad As Single

        curColumWidth = curWidthArray(tabNum)
        myPad = begPad + endPad

        layoutRect = local_e.Graphics.MeasureString(textStr, curFont, 1000, prfmt)

        If ((layoutRect.Width + myPad) > curColumWidth) Then
            textStr = prTruncateString(textStr, curColumWidth, myPad)
            layoutRect = local_e.Graphics.MeasureString(textStr, curFont, 1000, prfmt)
        End If

        ' Example: a column from 30 to 80 is 50 wide, and text 20 wide with no pads gets an offset
        ' of (50 - 20) / 2 = 15, so it starts 45 past the left margin.
        centerLenSingle = ((curColumWidth - layoutRect.Width) / 2) + begPad - endPad
        prSetXMarginRel(curTabArray(tabNum - 1) + centerLenSingle)

        local_e.Graphics.DrawString(textStr, curFont, textBrush, xPrintLocSingle, yPrintLocSingle, prfmt)
    End Sub

    ''' <summary>
    ''' Prints one row from a string array, left-aligned one entry per tab, skipping empty entries.
    ''' Indices above TABMAX are clamped, the array needs at least maxTextIdx + 1 items, and a
    ''' negative index prints nothing.
    ''' </summary>
    Sub prTabbedRowText(ByVal maxTextIdx As Integer, ByRef textStrArray() As String)
        Dim ii As Integer
        Dim textStr As String

        If maxTextIdx > TABMAX Then
            maxTextIdx = TABMAX
        End If

        For ii = 0 To maxTextIdx
            textStr = textStrArray(ii)
            If Not (textStr = "") Then
                prColText(ii, textStr)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Drops trailing characters one at a time and measures again after each cut, until width plus
    ''' pad is at most maxWidth. If one character or none is left and it still does not fit, it
    ''' returns an empty string. Each removed character costs one measure.
    ''' </summary>
    Public Function prTruncateString(ByVal textTrStr As String, ByVal maxWidth As Single, Optional ByVal pad As Single = 0.0) As String

        Dim layoutRect As New SizeF
        Dim prfmt As StringFormat = StringFormat.GenericTypographic

        layoutRect = local_e.Graphics.MeasureString(textTrStr, curFont, 1000, prfmt)

        Dim strLength As Integer = Len(textTrStr)
        Dim textLength As Single = layoutRect.Width + pad

        ' Example: text 40 wide, pad 4 and maxWidth 30 loses one character per pass until the
        ' remaining text measures 26 or less, so the total stays within 30.
        While textLength > maxWidth
            If strLength > 1 Then
                'trim trailing character.
                textTrStr = Left(textTrStr, strLength - 1)
            Else
                textTrStr = ""
                Exit While
            End If

            strLength = Len(textTrStr)
            layoutRect = local_e.Graphics.MeasureString(textTrStr, curFont, 1000, prfmt)
            textLength = layoutRect.Width + pad
        End While
        Return textTrStr

    End Function

    ''' <summary>
    ''' Line between two points in page coordinates with the current pen; the cursor is ignored and
    ''' not moved.
    ''' </summary>
    Public Sub prLineAbsPoints(ByVal pos1 As PointF, ByVal pos2 As PointF)
        local_e.Graphics.DrawLine(curPen, pos1.X, pos1.Y, pos2.X, pos2.Y)
    End Sub

    ''' <summary>
    ''' Horizontal rule at the cursor's y from xPos to xPos + xLineLen, both measured from the left
    ''' margin. The tables pass a tab value as the length, so the rule ends at that tab.
    ''' </summary>
    Public Sub prHorzLineMarginRel(ByVal xPos As Single, ByVal xLineLen As Single)
        xPos += marginLSingle
        local_e.Graphics.DrawLine(curPen, xPos, yPrintLocSingle, xPos + xLineLen, yPrintLocSingle)
    End Sub

    ''' <summary>
    ''' Vertical line at the cursor's x, starting yPos below the top margin and running yLineLen
    ''' down.
    ''' </summary>
    Public Sub prVertLineMarginRel(ByVal yPos As Single, ByVal yLineLen As Single)
        yPos += marginTSingle
        local_e.Graphics.DrawLine(curPen, xPrintLocSingle, yPos, xPrintLocSingle, yPos + yLineLen)
    End Sub

    ''' <summary>
    ''' Vertical line at the cursor's x from page y yPos downward; the table routines set x to left
    ''' margin plus tab before each call.
    ''' </summary>
    Public Sub prVertLineAbs(ByVal yPos As Single, ByVal yLineLen As Single)
        yPos = yPos
        local_e.Graphics.DrawLine(curPen, xPrintLocSingle, yPos, xPrintLocSingle, yPos + yLineLen)
    End Sub

    Public Sub prRectRel(ByVal xPos As Single, ByVal yPos As Single, ByVal xLen As Single, ByVal yLen As Single)
        'Corners are the clipped half of the pen width to keep a square corner when more than one 
        'line pen crosses the rectangle corners.

        Dim cornersSingle As Single = (curPen.Width / 2)
        Dim xRight, yBottom As Single
        Dim xLeftLoc, xRightLoc As Single
        Dim yTopLoc, yBottomLoc As Single

        ' Both origin coordinates become page coordinates by adding the margins; the cursor is not
        ' moved.
        yPos += marginTSingle
        xPos += marginLSingle
        xRight = xPos + xLen
        yBottom = yPos + yLen
        xLeftLoc = xPos
        yTopLoc = yPos
        xRightLoc = xRight
        yBottomLoc = yBottom

        ' Top line.
        local_e.Graphics.DrawLine(curPen, xLeftLoc, yTopLoc, xRightLoc, yTopLoc)
        'Bottom line.
        local_e.Graphics.DrawLine(curPen, xLeftLoc, yBottomLoc, xRightLoc, yBottomLoc)

        ' With the 3-unit pen set by prDeviceDetailHeader, the side lines sit 1.5 units inside the
        ' rectangle's left and right edges.
        xLeftLoc += cornersSingle    '  adjust corners for line width
        xRightLoc -= cornersSingle

        ' Left line.
        local_e.Graphics.DrawLine(curPen, xLeftLoc, yTopLoc, xLeftLoc, yBottomLoc)
        'Right line.
        local_e.Graphics.DrawLine(curPen, xRightLoc, yTopLoc, xRightLoc, yBottomLoc)
    End Sub

    Public Sub prSetIndentRel(ByVal xRel As Single)
    End Sub

    Public Sub prSetOutdent()
    End Sub

    ''' <summary>
    ''' Cuts the name at the first occurrence of the marker, so "Stage Box (New Device) 2" becomes
    ''' "Stage Box " with its trailing space kept. The caller's variable is changed through ByRef,
    ''' and the name must not be Nothing.
    ''' </summary>
    Private Sub prStripUnwantedDevNameStr(ByRef prDevNameStr As String)
        Dim unwantdDevNameStartIdx As Integer

        If prDevNameStr.Contains(UNWANTED_DEVNAMESTR) Then
            unwantdDevNameStartIdx = prDevNameStr.IndexOf(UNWANTED_DEVNAMESTR)
            prDevNameStr = prDevNameStr.Remove(unwantdDevNameStartIdx)
        End If
    End Sub

#End Region

#Region "High Level Utilities, Printing Utilites that fit specific cases..."


    ' 
    ' mostly for device detail report.
    '

    Public Sub prDevHdrRight(ByVal prDevNameStr As String, ByVal prDevLocStr As String, ByVal prDevUserStr As String, _
                             Optional ByVal prCtlMasterStr As String = "", Optional ByVal prClkMasterStr As String = "")

        ' Right-hand device header block: bold name, italic location and user label, then optional
        ' control and clock master rows, all right-aligned against the right margin. With margins
        ' 70 and 770 the printable width is 700.
        Dim prRightColMaxWidth As Single = marginRSingle - marginLSingle

        ' A single tab at the printable width makes column 0 span from the left margin to the
        ' right margin, so prColTextRight(0, ...) ends at the right margin and truncates only text
        ' wider than the page.
        prSetAllTabsMarginRel(prRightColMaxWidth)

        ' The font is changed before prCRLF, so this first advance uses the 12-point bold line
        ' height.
        prSetFont("Times New Roman", 12, FontStyle.Bold)
        prCRLF()
        ' Acts on the ByVal copy, so the caller's string is unchanged.
        prStripUnwantedDevNameStr(prDevNameStr)
        prColTextRight(0, prDevNameStr, 10.0)
        prCRLF()

        prSetFont("Times New Roman", 10, FontStyle.Italic)
        prColTextRight(0, prDevLocStr, 10.0)
        prCRLF()
        prSetFont("Times New Roman", 10, FontStyle.Regular)
        prColTextRight(0, prDevUserStr, 10.0)
        prCRLF()

        ' Labels end 50 units before the right edge and values end at it. Column 1 is only 50
        ' wide, so a value with its 10-unit pad keeps 40 units before it is truncated.
        prSetAllTabsMarginRel(prRightColMaxWidth - 50, prRightColMaxWidth)
        If Not prCtlMasterStr = "" Then
            prColTextRight(0, "Control Master:")
            prColTextRight(1, prCtlMasterStr, 10.0)
            prCRLF()
        End If
        If Not prClkMasterStr = "" Then
            prColTextRight(0, "Clock Master:")
            prColTextRight(1, prClkMasterStr, 10.0)
            prCRLF()
        End If
    End Sub

    Public Sub prDevHdrMode(ByVal modeStr As String, _
                           Optional ByVal txModeStr As String = "", _
                           Optional ByVal rxModeStr As String = "", _
                           Optional ByVal mh10ConfigStr As String = "")

        ' Two blank lines in the 12-point bold line height move the block down before the 10-point
        ' rows. Label/value rows follow, and the optional ones print only when non-empty, so the
        ' block's height varies.
        prSetFont("Times New Roman", 12, FontStyle.Bold)
        prCRLF()
        prCRLF()
        ' Labels end at tab 140 and values start at 150. The third stop is marginRSingle used as
        ' an offset from the left margin, so with a right margin of 770 the value column is 620
        ' wide.
        prSetAllTabsMarginRel(140, 150, marginRSingle)
        prSetFont("Times New Roman", 10, FontStyle.Regular)
        prColTextRight(0, "Network Mode:")
        prColText(1, modeStr)
        prCRLF()

        If Not txModeStr = "" Then
            prColTextRight(0, "Transmit:")
            prColText(1, txModeStr)
            prCRLF()
        End If

        If Not rxModeStr = "" Then
            prColTextRight(0, "Receive:")
            prColText(1, rxModeStr)
            prCRLF()
        End If

        If Not mh10ConfigStr = "" Then
            prColTextRight(0, "MH10 Config:")
            prColText(1, mh10ConfigStr)
            prCRLF()
        End If
    End Sub

    ''' <summary>
    ''' Prints one more label/value row but sets no font or tabs, so it relies on the layout
    ''' prDevHdrMode left and must follow it. An empty value prints nothing.
    ''' </summary>
    Public Sub prDevHdrClkSrc(ByVal clkSrcStr As String)

        If Not clkSrcStr = "" Then
            prColTextRight(0, "Device Clock Source:")
            prColText(1, clkSrcStr)
            prCRLF()
        End If
    End Sub

    ''' <summary>
    ''' Same layout dependence as prDevHdrClkSrc; an empty group string prints no row.
    ''' </summary>
    Public Sub prDevHdrMicRemoteCtlGroup(ByVal rcgString As String)

        If Not rcgString = "" Then
            prColTextRight(0, "Remote Control Group:")
            prColText(1, rcgString)
            prCRLF()
        End If
    End Sub


    ''' <summary>
    ''' Up to five rows, one for each of four 16-slot control ranges and one for the control source,
    ''' in the label/value tabs left by prDevHdrMode. Each empty string skips its row and the rows
    ''' below move up.
    ''' </summary>
    Public Sub prDevHdrY2MicCtrlInfo(ByVal ccs1String As String, ByVal ccs2String As String, ByVal ccs3String As String, ByVal ccs4String As String, ByVal ctlSrcString As String)

        If Not ccs1String = "" Then
            prColTextRight(0, "Slot Control for 1-16:")
            prColText(1, ccs1String)
            prCRLF()
        End If
        If Not ccs2String = "" Then
            prColTextRight(0, "Slot Control for 17-32:")
            prColText(1, ccs2String)
            prCRLF()
        End If
        If Not ccs3String = "" Then
            prColTextRight(0, "Slot Control for 33-48:")
            prColText(1, ccs3String)
            prCRLF()
        End If
        If Not ccs4String = "" Then
            prColTextRight(0, "Slot Control for 49-64:")
            prColText(1, ccs4String)
            prCRLF()
        End If
        If Not ctlSrcString = "" Then
            prColTextRight(0, "m-control via:")
            prColText(1, ctlSrcString)
            prCRLF()
        End If
    End Sub

    ''' <summary>
    ''' Monitor slot and sync status rows in the label/value layout left by the header; each row
    ''' prints only when its string is non-empty.
    ''' </summary>
    Public Sub prDevHdrRCIMonitor(ByVal rciOutSlotStr As String, ByVal rciSyncString As String)

        If Not rciOutSlotStr = "" Then
            prColTextRight(0, "RCI Monitor Slot:")
            prColText(1, rciOutSlotStr)
            prCRLF()
        End If
        If Not rciSyncString = "" Then
            prColTextRight(0, "MCS Sync Status:")
            prColText(1, rciSyncString)
            prCRLF()
        End If
    End Sub


    ''' <summary>
    ''' Console mode row in the same inherited layout; it prints nothing when the string is empty.
    ''' </summary>
    Public Sub prY2MYMode(ByVal MYModeStr As String)

        If Not MYModeStr = "" Then
            prColTextRight(0, "Console Mode:")
            prColText(1, MYModeStr)
            prCRLF()
        End If
    End Sub

    ''' <summary>
    ''' Fixed reference text at posXY. The shared left margin is overwritten with posXY.X, so later
    ''' prCRLF calls and margin-relative positions start there until something resets it.
    ''' </summary>
    Public Sub prASIRefInfo(ByVal posXY As PointF)

        prSetFont("Times New Roman", 10, FontStyle.Regular)

        marginLSingle = posXY.X
        xPrintLocSingle = posXY.X
        yPrintLocSingle = posXY.Y

        ' text position
        prTextCRLF("ASI Available Pro16 Outputs:")
        prVertHalfLine()

        '64 Pro16 channels at 44.1 or 48kHz is purely a function of the A-Net space.
        prTextCRLF("64 Pro16 Channels available at 44.1 or 48 kHz from slots 1-64.")

        '32 Pro16 channels at 88.2 or 96kHz is achieved on odd numbered A-Net slots only
        prTextCRLF("32 Pro16 Channels available at 88.2 or 96 kHz from slots 1-32.")

        '16 Pro16 channels at 176.4 or 192kHz is achieved on odd numbered A-Net slots,
        '   and requires the odd number slot before the Pro16 in order to operate correctly.
        prTextCRLF("16 Pro16 Channels available at 176.4 or 192 kHz from slots 1-16.")
        prVertHalfLine()
    End Sub

    'MH10A, Y2 audio inputs and Pro16 audio inputs are the same. Defer Pro16 printing to a later date.
    Public Sub prInputsToNetwork(ByVal posXY As PointF)
        Dim ii As Integer
        Dim lineXLenSingle As Single
        Dim linePosYSingle As Single
        Dim curY2RemoteGroup As String
        Dim columns As Integer

        ' When device data exists, draws a title row with the slot range, a 9-point header row, a
        ' rule, one 8-point row per input channel, then the column lines. Nothing is drawn when
        ' ActiveDevicePrintData is Nothing.
        With printService
            If .ActiveDevicePrintData IsNot Nothing Then
                prSetFont("Times New Roman", 10, FontStyle.Regular)

                ' Overwrites the shared left margin, so every tab, rule and column line below is
                ' measured from posXY.X. x is not set here because each column call sets it.
                marginLSingle = posXY.X
                yPrintLocSingle = posXY.Y

                ' Title tabs: "Slot Range:" starts at 95, and the range text is right-aligned to
                ' end at 230.
                prSetAllTabsMarginRel(0, 95, 170, 230)

                prColText(0, "INPUTS:")

                ' Holds the input slot range text from prSlotRangeToText, such as "1 - 16",
                ' "Matrix" or an empty string.
                curY2RemoteGroup = prSlotRangeToText(.ActiveDevicePrintData.AudioInputBaseSlot, .ActiveDevicePrintData.AudioInputChannelCount)

                prColText(1, "Slot Range:")
                prColTextRight(3, curY2RemoteGroup)

                ' Drops 30 below the title row; linePosYSingle keeps this table top for the column
                ' lines drawn after all rows.
                yPrintLocSingle += 30
                linePosYSingle = yPrintLocSingle

                prSetFont("Times New Roman", 9, FontStyle.Regular)

                ' Columns are 0 to 30 for number and link, 30 to 80 for status, 80 to 200 for the
                ' name and 200 to 230 for the slot. prColText(2) draws the name in the 80 to 200
                ' span, which is 120 wide.
                prSetAllTabsMarginRel(0, 30, 80, 200, 230)

                prColTextCenter(1, "Ch")
                prColTextCenter(2, "Status")
                prColText(2, "Channel Name", 3.0F)
                prColTextCenter(4, "Slot")
                prCRLF()


                ' Quarter-line gap, a rule from the left margin to tab 4 (230), then a half-line
                ' gap before the first row.
                prVertQuarterLine()
                prHorzLineMarginRel(0.0F, curTabArray(4))
                prVertHalfLine()

                prSetAllTabsMarginRel(0, 30, 80, 200, 230)

                prSetFont("Times New Roman", 8, FontStyle.Regular)

                For ii = 0 To .ActiveDevicePrintData.AudioInputChannelData.Count - 1

                    ' Two right-aligned items share the 0 to 30 column: the channel number ends 14
                    ' units before tab 30 and the link mark ends 2 units before it, so the mark
                    ' sits just right of the number.
                    prColTextRight(1, .ActiveDevicePrintData.AudioInputChannelData(ii).idString, 14.0F)
                    prColTextRight(1, .ActiveDevicePrintData.AudioInputChannelData(ii).stereolinkStatusString, 2.0F)
                    prColTextCenter(2, .ActiveDevicePrintData.AudioInputChannelData(ii).activeStatusString)
                    prColText(2, .ActiveDevicePrintData.AudioInputChannelData(ii).channelnameString, 4.0F)
                    prColTextCenter(4, .ActiveDevicePrintData.AudioInputChannelData(ii).slotString)


                    ' Each row advances one 8-point line plus a half line, so the table length
                    ' depends on the channel count.
                    prCRLF()
                    prVertHalfLine()
                Next

                'Print vertical lines for a table. found out the y position of the first table line, and the length of the table.
                '   These could not be figured out ahead of time because the length of the table is arbitrary.
                '   The first table line is halfway into the last line of printing, a natural break.
                linePosYSingle += 1
                ' The lines run from 1 below the table top to the cursor after the last row's
                ' half-line step; a top of 400 and a cursor at 700 give a length of 299.
                lineXLenSingle = yPrintLocSingle - linePosYSingle

                ' Separators stand at tabs 1 to 3 (30, 80, 200) between the four columns; no outer
                ' border is drawn.
                For columns = 1 To 3
                    xPrintLocSingle = curTabArray(columns) + marginLSingle
                    prVertLineAbs(linePosYSingle, lineXLenSingle)
                Next


            End If
        End With
    End Sub

    'MH10A, Y2 audio outputs and Pro16 audio outputs are the same. Defer Pro16 printing to a later date.
    Public Sub prOutputsFromNetwork(ByVal posXY As PointF)
        Dim ii As Integer
        Dim lineXLenSingle As Single
        Dim linePosYSingle As Single
        Dim columns As Integer
        Dim curY2RemoteGroup As String
        Dim prStr As String

        With printService
            If .ActiveDevicePrintData IsNot Nothing Then
                prSetFont("Times New Roman", 10, FontStyle.Regular)

                marginLSingle = posXY.X
                yPrintLocSingle = posXY.Y

                ' Title tabs: "Slot Range:" starts at 160, and the output range text ends at 310.
                prSetAllTabsMarginRel(0, 160, 235, 310)

                prColText(0, "OUTPUTS:")

                curY2RemoteGroup = prSlotRangeToText(.ActiveDevicePrintData.AudioOutputBaseSlot, .ActiveDevicePrintData.AudioOutputChannelCount)

                prColText(1, "Slot Range:")
                prColTextRight(3, curY2RemoteGroup)

                yPrintLocSingle += 30
                linePosYSingle = yPrintLocSingle

                prSetFont("Times New Roman", 9, FontStyle.Regular)
                ' Columns are 0 to 30 for number and link, 30 to 80 for status, 80 to 110 for the
                ' slot, 110 to 230 for the channel name and 230 to 310 for the device.
                prSetAllTabsMarginRel(0, 30, 80, 110, 230, 310)

                prColTextCenter(1, "Ch")
                prColTextCenter(2, "Status")
                prColTextCenter(3, "Slot")
                ' prColTextCenter(3) centers the slot in the 80 to 110 span, while prColText(3)
                ' starts the name at tab 3 in the 110 to 230 span.
                prColText(3, "Channel Name", 3.0F)
                prColText(4, "Device", 3.0F)
                prCRLF()

                prVertQuarterLine()
                prHorzLineMarginRel(0, curTabArray(5))
                prVertHalfLine()

                prSetFont("Times New Roman", 8, FontStyle.Regular)

                For ii = 0 To .ActiveDevicePrintData.AudioOutputChannelData.Count - 1

                    prColTextRight(1, .ActiveDevicePrintData.AudioOutputChannelData(ii).idString, 14.0F)
                    prColTextRight(1, .ActiveDevicePrintData.AudioOutputChannelData(ii).stereolinkStatusString, 2.0F)
                    prColTextCenter(2, .ActiveDevicePrintData.AudioOutputChannelData(ii).activeStatusString)
                    prColTextCenter(3, .ActiveDevicePrintData.AudioOutputChannelData(ii).slotString)
                    'A-Net Name of the device (printed on label)
                    prColText(3, .ActiveDevicePrintData.AudioOutputChannelData(ii).channelnameString, 4.0F)
                    ' Copied into a local so the ByRef strip changes only the printed text and not
                    ' the channel data.
                    prStr = .ActiveDevicePrintData.AudioOutputChannelData(ii).devicenameString
                    prStripUnwantedDevNameStr(prStr)
                    prColText(4, prStr, 4.0F)
                    prCRLF()

                    prVertHalfLine()
                Next
                'Print vertical lines for a table. found out the y position of the first table line, and the length of the table.
                '   These could not be figured out ahead of time because the length of the table is arbitrary.
                '   The first table line is halfway into the last line of printing, a natural break.
                linePosYSingle += 1
                lineXLenSingle = yPrintLocSingle - linePosYSingle

                ' Separators at tabs 1 to 4 (30, 80, 110, 230) divide the five columns.
                For columns = 1 To 4
                    xPrintLocSingle = curTabArray(columns) + marginLSingle
                    prVertLineAbs(linePosYSingle, lineXLenSingle)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same table as prOutputsFromNetwork without the slot-range text, printing channelCount
    ''' outputs from channelOffset so one list can be split over several blocks. channelOffset +
    ''' channelCount must not exceed the list's count.
    ''' </summary>
    Public Sub prASIOutputsFromNetwork(ByVal posXY As PointF, ByVal channelOffset As Integer, ByVal channelCount As Integer)
        Dim ii As Integer
        Dim lineXLenSingle As Single
        Dim linePosYSingle As Single
        Dim columns As Integer
        Dim prStr As String

        With printService
            If .ActiveDevicePrintData IsNot Nothing Then
                prSetFont("Times New Roman", 10, FontStyle.Regular)

                marginLSingle = posXY.X
                yPrintLocSingle = posXY.Y

                prSetAllTabsMarginRel(0, 160, 235, 310)

                prColText(0, "OUTPUTS:")

                yPrintLocSingle += 30
                linePosYSingle = yPrintLocSingle

                prSetFont("Times New Roman", 9, FontStyle.Regular)
                prSetAllTabsMarginRel(0, 30, 80, 110, 230, 310)

                prColTextCenter(1, "Ch")
                prColTextCenter(2, "Status")
                prColTextCenter(3, "Slot")
                prColText(3, "Channel Name", 3.0F)
                prColText(4, "Device", 3.0F)
                prCRLF()

                prVertQuarterLine()
                prHorzLineMarginRel(0, curTabArray(5))
                prVertHalfLine()

                prSetFont("Times New Roman", 8, FontStyle.Regular)

                ' Example: channelOffset 16 and channelCount 16 print list items 16 through 31.
                For ii = 0 To channelCount - 1

                    prColTextRight(1, .ActiveDevicePrintData.AudioOutputChannelData(ii + channelOffset).idString, 14.0F)
                    prColTextRight(1, .ActiveDevicePrintData.AudioOutputChannelData(ii + channelOffset).stereolinkStatusString, 2.0F)
                    prColTextCenter(2, .ActiveDevicePrintData.AudioOutputChannelData(ii + channelOffset).activeStatusString)
                    prColTextCenter(3, .ActiveDevicePrintData.AudioOutputChannelData(ii + channelOffset).slotString)
                    prColText(3, .ActiveDevicePrintData.AudioOutputChannelData(ii + channelOffset).channelnameString, 4.0F)

                    prStr = .ActiveDevicePrintData.AudioOutputChannelData(ii + channelOffset).devicenameString
                    prStripUnwantedDevNameStr(prStr)
                    prColText(4, prStr, 4.0F)
                    prCRLF()

                    prVertHalfLine()
                Next
                'Print vertical lines for a table. found out the y position of the first table line, and the length of the table.
                '   These could not be figured out ahead of time because the length of the table is arbitrary.
                '   The first table line is halfway into the last line of printing, a natural break.
                linePosYSingle += 1
                lineXLenSingle = yPrintLocSingle - linePosYSingle

                For columns = 1 To 4
                    xPrintLocSingle = curTabArray(columns) + marginLSingle
                    prVertLineAbs(linePosYSingle, lineXLenSingle)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Input table with preamp columns: the four columns of prInputsToNetwork plus mute, gain,
    ''' phase, low-cut, pad and phantom, each centered in its own span.
    ''' </summary>
    Public Sub prMicPreChannelDetails(ByVal posXY As PointF)
        Dim ii As Integer
        Dim lineXLenSingle As Single
        Dim linePosYSingle As Single
        Dim columns As Integer
        Dim curY2RemoteGroup As String

        With printService
            If .ActiveDevicePrintData IsNot Nothing Then
                prSetFont("Times New Roman", 10, FontStyle.Regular)

                marginLSingle = posXY.X
                yPrintLocSingle = posXY.Y

                prSetAllTabsMarginRel(0, 95, 170, 230)

                prColText(0, "INPUTS:")

                curY2RemoteGroup = prSlotRangeToText(.ActiveDevicePrintData.AudioInputBaseSlot, .ActiveDevicePrintData.AudioInputChannelCount)

                prColText(1, "Slot Range:")
                prColTextRight(3, curY2RemoteGroup)

                yPrintLocSingle += 30
                linePosYSingle = yPrintLocSingle

                prSetFont("Times New Roman", 9, FontStyle.Regular)

                ' Spans after the name: 200 to 235 slot, 235 to 280 mute, 280 to 320 gain, 320 to
                ' 370 phase, 370 to 430 low-cut, 430 to 465 pad and 465 to 525 phantom.
                prSetAllTabsMarginRel(0, 30, 80, 200, 235, 280, 320, 370, 430, 465, 525)

                prColTextCenter(1, "Ch")
                prColTextCenter(2, "Status")
                prColText(2, "Channel Name", 3.0F)
                prColTextCenter(4, "Slot")
                prColTextCenter(5, "Mute")
                prColTextCenter(6, "Gain")
                prColTextCenter(7, "Phase")
                prColTextCenter(8, "Low-Cut")
                prColTextCenter(9, "Pad")
                prColTextCenter(10, "Phantom")
                prCRLF()

                prVertQuarterLine()
                ' The rule ends at tab 10 (525), the right edge of the phantom column.
                prHorzLineMarginRel(0, curTabArray(10))
                prVertHalfLine()

                prSetFont("Times New Roman", 8, FontStyle.Regular)

                For ii = 0 To .ActiveDevicePrintData.AudioInputChannelData.Count - 1

                    prColTextRight(1, .ActiveDevicePrintData.AudioInputChannelData(ii).idString, 14.0F)
                    prColTextRight(1, .ActiveDevicePrintData.AudioInputChannelData(ii).stereolinkStatusString, 2.0F)
                    prColTextCenter(2, .ActiveDevicePrintData.AudioInputChannelData(ii).activeStatusString)
                    prColText(2, .ActiveDevicePrintData.AudioInputChannelData(ii).channelnameString, 4.0F)
                    prColTextCenter(4, .ActiveDevicePrintData.AudioInputChannelData(ii).slotString)
                    prColTextCenter(5, .ActiveDevicePrintData.AudioInputChannelData(ii).muteStatusString)
                    prColTextCenter(6, .ActiveDevicePrintData.AudioInputChannelData(ii).gainString)
                    prColTextCenter(7, .ActiveDevicePrintData.AudioInputChannelData(ii).phaseStatusString)
                    prColTextCenter(8, .ActiveDevicePrintData.AudioInputChannelData(ii).lowcutStatusString)
                    prColTextCenter(9, .ActiveDevicePrintData.AudioInputChannelData(ii).padStatusString)
                    prColTextCenter(10, .ActiveDevicePrintData.AudioInputChannelData(ii).phantompowerStatusString)
                    prCRLF()

                    prVertHalfLine()
                Next
                'Print vertical lines for a table. found out the y position of the first table line, and the length of the table.
                '   These could not be figured out ahead of time because the length of the table is arbitrary.
                '   The first table line is halfway into the last line of printing, a natural break.
                linePosYSingle += 1
                lineXLenSingle = yPrintLocSingle - linePosYSingle

                ' Separators at tabs 1 to 9 fall between every pair of columns; the phantom
                ' column's right edge gets none.
                For columns = 1 To 9
                    xPrintLocSingle = curTabArray(columns) + marginLSingle
                    prVertLineAbs(linePosYSingle, lineXLenSingle)
                Next


            End If
        End With
    End Sub

    ''' <summary>
    ''' Input table with a leading module column and a trailing SRC column; tab 1 reuses
    ''' LEFT_PRINT_MARGIN as a 70-unit column position, not as a margin.
    ''' </summary>
    Public Sub prAllFrameInputChannelDetails(ByVal posXY As PointF)

        Dim ii As Integer
        Dim lineXLenSingle As Single
        Dim linePosYSingle As Single
        Dim columns As Integer
        Dim curY2RemoteGroup As String

        With printService
            If .ActiveDevicePrintData IsNot Nothing Then
                prSetFont("Times New Roman", 10, FontStyle.Regular)

                marginLSingle = posXY.X
                yPrintLocSingle = posXY.Y

                prSetAllTabsMarginRel(0, 95, 170, 230)

                prColText(0, "INPUTS:")

                curY2RemoteGroup = prSlotRangeToText(.ActiveDevicePrintData.AudioInputBaseSlot, .ActiveDevicePrintData.AudioInputChannelCount)

                prColText(1, "Slot Range:")
                prColTextRight(3, curY2RemoteGroup)

                yPrintLocSingle += 30
                linePosYSingle = yPrintLocSingle

                prSetFont("Times New Roman", 9, FontStyle.Regular)

                ' Spans: module 0 to 70, number 70 to 110, status 110 to 160, name 160 to 280,
                ' slot 280 to 315, mute 315 to 360, gain 360 to 400, phase 400 to 460, low-cut 460
                ' to 510, pad 510 to 545, phantom 545 to 595 and SRC 595 to 625.
                prSetAllTabsMarginRel(0, LEFT_PRINT_MARGIN, 110, 160, 280, 315, 360, 400, 460, 510, 545, 595, 625)

                prColTextCenter(1, "Module")
                prColTextCenter(2, "Ch")
                prColTextCenter(3, "Status")
                prColText(3, "Channel Name", 3.0F)
                prColTextCenter(5, "Slot")
                prColTextCenter(6, "Mute")
                prColTextCenter(7, "Gain")
                prColTextCenter(8, "Phase")
                prColTextCenter(9, "Low-Cut")
                prColTextCenter(10, "Pad")
                prColTextCenter(11, "Phantom")
                prColTextCenter(12, "SRC")
                prCRLF()

                prVertQuarterLine()
                prHorzLineMarginRel(0, curTabArray(12))
                prVertHalfLine()

                prSetFont("Times New Roman", 8, FontStyle.Regular)

                For ii = 0 To .ActiveDevicePrintData.AudioInputChannelData.Count - 1

                    prColTextCenter(1, .ActiveDevicePrintData.AudioInputChannelData(ii).moduleidString)
                    ' Within the 70 to 110 column, the channel number ends 20 before tab 110 and
                    ' the link mark 8 before it, spaced wider than in the other tables.
                    prColTextRight(2, .ActiveDevicePrintData.AudioInputChannelData(ii).idString, 20.0F)
                    prColTextRight(2, .ActiveDevicePrintData.AudioInputChannelData(ii).stereolinkStatusString, 8.0F)
                    prColTextCenter(3, .ActiveDevicePrintData.AudioInputChannelData(ii).activeStatusString)
                    prColText(3, .ActiveDevicePrintData.AudioInputChannelData(ii).channelnameString, 4.0F)
                    prColTextCenter(5, .ActiveDevicePrintData.AudioInputChannelData(ii).slotString)
                    prColTextCenter(6, .ActiveDevicePrintData.AudioInputChannelData(ii).muteStatusString)
                    prColTextCenter(7, .ActiveDevicePrintData.AudioInputChannelData(ii).gainString)
                    prColTextCenter(8, .ActiveDevicePrintData.AudioInputChannelData(ii).phaseStatusString)
                    prColTextCenter(9, .ActiveDevicePrintData.AudioInputChannelData(ii).lowcutStatusString)
                    prColTextCenter(10, .ActiveDevicePrintData.AudioInputChannelData(ii).padStatusString)
                    prColTextCenter(11, .ActiveDevicePrintData.AudioInputChannelData(ii).phantompowerStatusString)
                    prColTextCenter(12, .ActiveDevicePrintData.AudioInputChannelData(ii).srcString)
                    prCRLF()

                    prVertHalfLine()
                Next
                'Print vertical lines for a table. found out the y position of the first table line, and the length of the table.
                '   These could not be figured out ahead of time because the length of the table is arbitrary.
                '   The first table line is halfway into the last line of printing, a natural break.
                linePosYSingle += 1
                lineXLenSingle = yPrintLocSingle - linePosYSingle

                ' Separators at tabs 1 to 11; the rule ends at tab 12 (625) and that edge has no
                ' separator.
                For columns = 1 To 11
                    xPrintLocSingle = curTabArray(columns) + marginLSingle
                    prVertLineAbs(linePosYSingle, lineXLenSingle)
                Next


            End If
        End With
    End Sub

    Public Sub prAllFrameOutputChannelDetails(ByVal posXY As PointF)
        Dim ii As Integer
        Dim lineXLenSingle As Single
        Dim linePosYSingle As Single
        Dim columns As Integer
        Dim curY2RemoteGroup As String
        Dim prStr As String

        With printService
            If .ActiveDevicePrintData IsNot Nothing Then
                prSetFont("Times New Roman", 10, FontStyle.Regular)

                marginLSingle = posXY.X
                yPrintLocSingle = posXY.Y

                ' Title tabs: "Slot Range:" starts at 160 and the output range text ends at 310.
                prSetAllTabsMarginRel(0, 160, 235, 310)

                prColText(0, "OUTPUTS:")

                curY2RemoteGroup = prSlotRangeToText(.ActiveDevicePrintData.AudioOutputBaseSlot, .ActiveDevicePrintData.AudioOutputChannelCount)

                prColText(1, "Slot Range:")
                prColTextRight(3, curY2RemoteGroup)

                yPrintLocSingle += 30
                linePosYSingle = yPrintLocSingle

                prSetFont("Times New Roman", 9, FontStyle.Regular)
                ' Spans: module 0 to 70, number 70 to 110, status 110 to 160, slot 160 to 190,
                ' name 190 to 310, device 310 to 390 and level 390 to 430.
                prSetAllTabsMarginRel(0, LEFT_PRINT_MARGIN, 110, 160, 190, 310, 390, 430)

                prColTextCenter(1, "Module")
                prColTextCenter(2, "Ch")
                prColTextCenter(3, "Status")
                prColTextCenter(4, "Slot")
                prColText(4, "Channel Name", 3.0F)
                prColText(5, "Device", 3.0F)
                prColTextCenter(7, "Level")
                prCRLF()

                prVertQuarterLine()
                ' The rule ends at tab 7 (430), the right edge of the level column.
                prHorzLineMarginRel(0, curTabArray(7))
                prVertHalfLine()

                prSetFont("Times New Roman", 8, FontStyle.Regular)

                For ii = 0 To .ActiveDevicePrintData.AudioOutputChannelData.Count - 1

                    prColTextCenter(1, .ActiveDevicePrintData.AudioOutputChannelData(ii).moduleidString)
                    prColTextRight(2, .ActiveDevicePrintData.AudioOutputChannelData(ii).idString, 20.0F)
                    prColTextRight(2, .ActiveDevicePrintData.AudioOutputChannelData(ii).stereolinkStatusString, 8.0F)
                    prColTextCenter(3, .ActiveDevicePrintData.AudioOutputChannelData(ii).activeStatusString)
                    prColTextCenter(4, .ActiveDevicePrintData.AudioOutputChannelData(ii).slotString)
                    'A-Net Name of the device (printed on label)
                    prColText(4, .ActiveDevicePrintData.AudioOutputChannelData(ii).channelnameString, 4.0F)
                    prStr = .ActiveDevicePrintData.AudioOutputChannelData(ii).devicenameString
                    prStripUnwantedDevNameStr(prStr)
                    prColText(5, prStr, 4.0F)
                    ' The level column is filled from the channel's gain string.
                    prColTextCenter(7, .ActiveDevicePrintData.AudioOutputChannelData(ii).gainString)
                    prCRLF()

                    prVertHalfLine()
                Next
                'Print vertical lines for a table. found out the y position of the first table line, and the length of the table.
                '   These could not be figured out ahead of time because the length of the table is arbitrary.
                '   The first table line is halfway into the last line of printing, a natural break.
                linePosYSingle += 1
                lineXLenSingle = yPrintLocSingle - linePosYSingle

                ' Separators at tabs 1 to 6 (70, 110, 160, 190, 310, 390).
                For columns = 1 To 6
                    xPrintLocSingle = curTabArray(columns) + marginLSingle
                    prVertLineAbs(linePosYSingle, lineXLenSingle)
                Next
            End If
        End With
    End Sub


    ''' <summary>
    ''' Prints sixteen preset names as four columns of four, numbered 01) to 16); PresetsList must
    ''' hold at least 16 entries.
    ''' </summary>
    Public Sub prPresets(ByVal posXY As PointF)
        Dim ii, inIdx As Integer
        Dim closeBracketStr As String
        Dim lineStartYSingle As Single
        Dim presetNumTabInt As Integer

        With printService
            If .ActiveDevicePrintData IsNot Nothing Then

                ' End pad of 5 units keeps each right-aligned number clear of the name that starts
                ' at the same tab.
                presetNumTabInt = 5
                closeBracketStr = ")"
                prSetFont("Times New Roman", 10, FontStyle.Regular)
                marginLSingle = posXY.X
                xPrintLocSingle = posXY.X
                yPrintLocSingle = posXY.Y
                prTextCRLF("DEVICE PRESETS:")
                prVertHalfLine()

                lineStartYSingle = yPrintLocSingle

                prSetFont("Times New Roman", 9, FontStyle.Regular)
                '      left margin  1.num     Left  2.num  CTR lc 3.num   ctr 4.num   ctr
                prSetAllTabsMarginRel(0, 25, 165, 190, 330, 355, 495, 520, 660)

                ' Each block right-aligns its number to end 5 before its tab (25, 190, 355, 520)
                ' and starts the name at that tab. Each name gets the 140-unit gap to the next
                ' stop, for example 25 to 165.
                For ii = 0 To 3
                    inIdx = ii + 0
                    ' "D2" pads to two digits, so index 0 prints "01)" and index 11 prints "12)".
                    prColTextRight(1, (inIdx + 1).ToString("D2") + closeBracketStr, presetNumTabInt)
                    prColText(1, .ActiveDevicePrintData.PresetsList(inIdx))
                    prCRLF()
                Next ii

                ' Returns to the first row's y so this block of four prints beside the previous
                ' one.
                yPrintLocSingle = lineStartYSingle
                For ii = 0 To 3
                    inIdx = ii + 4
                    prColTextRight(3, (inIdx + 1).ToString("D2") + closeBracketStr, presetNumTabInt)
                    prColText(3, .ActiveDevicePrintData.PresetsList(inIdx))
                    prCRLF()
                Next ii

                yPrintLocSingle = lineStartYSingle
                For ii = 0 To 3
                    inIdx = ii + 8
                    prColTextRight(5, (inIdx + 1).ToString("D2") + closeBracketStr, presetNumTabInt)
                    prColText(5, .ActiveDevicePrintData.PresetsList(inIdx))
                    prCRLF()
                Next ii

                yPrintLocSingle = lineStartYSingle
                For ii = 0 To 3
                    inIdx = ii + 12
                    prColTextRight(7, (inIdx + 1).ToString("D2") + closeBracketStr, presetNumTabInt)
                    prColText(7, .ActiveDevicePrintData.PresetsList(inIdx))
                    prCRLF()
                Next ii
            End If
        End With
    End Sub

    ''' <summary>
    ''' Starts 30 below the cursor's current y at the current left margin, so it continues wherever
    ''' the previous block ended. It prints MH10_PORT_ID_MAX + 1 rows, and MH10PortData must hold
    ''' that many entries.
    ''' </summary>
    Public Sub prMH10PortNames(ByVal posXY As PointF)

        Dim ii As Integer
        Dim lineXLenSingle As Single
        Dim linePosYSingle As Single
        Dim columnIdx As Integer

        With printService
            If .ActiveDevicePrintData IsNot Nothing Then
                yPrintLocSingle += 30
                linePosYSingle = yPrintLocSingle

                prSetFont("Times New Roman", 9, FontStyle.Regular)

                ' Port number centered in 0 to 50 and name from tab 50 with a 14-unit pad, in a
                ' 260-unit span ending at 310.
                prSetAllTabsMarginRel(0, 50, 310)

                prColTextCenter(1, "Port #")
                prColText(1, "Name", 14.0F)
                prCRLF()

                prVertQuarterLine()
                prHorzLineMarginRel(0, curTabArray(2))
                prVertHalfLine()

                prSetFont("Times New Roman", 8, FontStyle.Regular)

                ' Inclusive bound: 0 to 9 prints ten rows.
                For ii = 0 To MH10_PORT_ID_MAX

                    prColTextCenter(1, .ActiveDevicePrintData.MH10PortData(ii).idString)
                    prColText(1, .ActiveDevicePrintData.MH10PortData(ii).portnameString, 14.0F)
                    prCRLF()

                    prVertHalfLine()
                Next
                linePosYSingle += 1
                lineXLenSingle = yPrintLocSingle - linePosYSingle

                ' A single separator at tab 1 (50) divides number from name.
                For columnIdx = 1 To 1
                    xPrintLocSingle = curTabArray(columnIdx) + marginLSingle
                    prVertLineAbs(linePosYSingle, lineXLenSingle)
                Next


            End If
        End With
    End Sub

    ''' <summary>
    ''' Same table as prMH10PortNames, continuing from the cursor, with ASI_PORT_ID_MAX + 1 rows
    ''' (four), so ASIPortData must hold at least four entries.
    ''' </summary>
    Public Sub prASIPortNames(ByVal posXY As PointF)

        Dim ii As Integer
        Dim lineXLenSingle As Single
        Dim linePosYSingle As Single
        Dim columnIdx As Integer

        With printService
            If .ActiveDevicePrintData IsNot Nothing Then
                yPrintLocSingle += 30
                linePosYSingle = yPrintLocSingle

                prSetFont("Times New Roman", 9, FontStyle.Regular)

                prSetAllTabsMarginRel(0, 50, 310)

                prColTextCenter(1, "Port #")
                prColText(1, "Name", 14.0F)
                prCRLF()

                prVertQuarterLine()
                prHorzLineMarginRel(0, curTabArray(2))
                prVertHalfLine()

                prSetFont("Times New Roman", 8, FontStyle.Regular)

                For ii = 0 To ASI_PORT_ID_MAX

                    prColTextCenter(1, .ActiveDevicePrintData.ASIPortData(ii).idString)
                    prColText(1, .ActiveDevicePrintData.ASIPortData(ii).portnameString, 14.0F)
                    prCRLF()

                    prVertHalfLine()
                Next
                linePosYSingle += 1
                lineXLenSingle = yPrintLocSingle - linePosYSingle

                For columnIdx = 1 To 1
                    xPrintLocSingle = curTabArray(columnIdx) + marginLSingle
                    prVertLineAbs(linePosYSingle, lineXLenSingle)
                Next


            End If
        End With
    End Sub

    ''' <summary>
    ''' One footer line at posXY: the report title at the cursor and today's date right-aligned
    ''' against the right margin.
    ''' </summary>
    Public Sub prDeviceDetailFooter(ByVal posxy As PointF)
        Dim todayDate As Date = Today
        Dim dayString As String

        ' Long month name, day without a leading zero and a four-digit year, formatted under the
        ' current culture.
        dayString = Today.ToString("MMMM d, yyyy")

        prSetFont("Times New Roman", 10, FontStyle.Regular)

        xPrintLocSingle = posxy.X
        yPrintLocSingle = posxy.Y

        ' Tab 1 equals the printable width, so the date ends at the right margin; the title starts
        ' at posXY.X in page coordinates, independent of the margin.
        prSetAllTabsMarginRel(0, marginRSingle - marginLSingle)

        prText("Garvavik Device Report")
        prColTextRight(1, dayString)

    End Sub

    ''' <summary>
    ''' Maps range index 0 to 3 onto the 16-slot bands "1 - 16" through "49 - 64"; any other index
    ''' returns "Matrix".
    ''' </summary>
    Public Function prSlotRangeIdxToText(ByVal slotRngIdx As Integer) As String
        Dim prText As String = "Matrix"

        Select Case slotRngIdx
            Case 0
                prText = "1 - 16"
            Case 1
                prText = "17 - 32"
            Case 2
                prText = "33 - 48"
            Case 3
                prText = "49 - 64"
        End Select

        Return prText

    End Function

    ''' <summary>
    ''' Builds a one-based inclusive range from a zero-based base slot: base 16 with 16 channels
    ''' gives "17 - 32". Base 254 returns "Matrix", and any other base of 64 or more returns an
    ''' empty string.
    ''' </summary>
    Public Function prSlotRangeToText(ByVal baseSlot As Integer, ByVal chanCt As Integer) As String
        Dim baseSlotString As String
        Dim prText As String = ""


        If (baseSlot = 254) Then
            prText = "Matrix"
        ElseIf (baseSlot < 64) Then
            baseSlotString = (baseSlot + 1).ToString
            prText = baseSlotString & " - " & (baseSlot + chanCt).ToString


        End If
        Return prText

    End Function

    ''' <summary>
    ''' Right-hand overview header: bold title, then control and clock master names, all
    ''' right-aligned against the right margin.
    ''' </summary>
    Public Sub prNetOverviewHdrRight(ByVal prCtlMDevStr As String, ByVal prClkMDevStr As String)

        Dim prRightColMaxWidth As Single = marginRSingle - marginLSingle

        prSetAllTabsMarginRel(prRightColMaxWidth)

        prSetFont("Times New Roman", 12, FontStyle.Bold)
        prCRLF()

        prColTextRight(0, "Network Overview", 10.0)
        prCRLF()

        prSetFont("Times New Roman", 10, FontStyle.Regular)
        ' TOP_PRINT_MARGIN serves here as a 100-unit width: labels end 100 before the right edge,
        ' and values keep 90 units after their 10-unit pad.
        prSetAllTabsMarginRel(prRightColMaxWidth - TOP_PRINT_MARGIN, prRightColMaxWidth)

        prColTextRight(0, "Control Master:")
        prColTextRight(1, prCtlMDevStr, 10.0)
        prCRLF()

        prColTextRight(0, "Clock Master:")
        prColTextRight(1, prClkMDevStr, 10.0)
        prCRLF()

    End Sub

    ''' <summary>
    ''' Same label/value layout as prDevHdrMode with three fixed rows, printed even when a value is
    ''' empty.
    ''' </summary>
    Public Sub prNetOverviewHdrLeft(ByVal prModeStr As String, ByVal prClkModeStr As String, ByVal prSRStr As String)

        prSetFont("Times New Roman", 12, FontStyle.Bold)
        prCRLF()
        prCRLF()

        prSetAllTabsMarginRel(140, 150, marginRSingle)

        prSetFont("Times New Roman", 10, FontStyle.Regular)

        prColTextRight(0, "Network Mode:")
        prColText(1, prModeStr)
        prCRLF()

        prColTextRight(0, "Clock Mode:")
        prColText(1, prClkModeStr)
        prCRLF()

        prColTextRight(0, "Network Sample Rate:")
        prColText(1, prSRStr)
        prCRLF()

    End Sub

    ''' <summary>
    ''' Prints grid rows prStartRow to prEndRow inclusive as one page of the overview table at
    ''' posXY, reading cells 1 to 7 of each row. The caller chooses the range for each page, and
    ''' both bounds must be valid row indexes.
    ''' </summary>
    Public Sub prNetOverviewTablePage(ByVal posXY As PointF, ByVal grid As DataGridView, ByVal prStartRow As Integer, ByVal prEndRow As Integer)
        Dim rr As Integer          'index to grid row.
        Dim lineXLenSingle As Single
        Dim linePosYSingle As Single
        Dim cpIdx As Integer
        Dim unwantdDevNameStartIdx As Integer

        prSetFont("Times New Roman", 9, FontStyle.Regular)

        ' The cursor is set in page coordinates, but the columns still measure from the current
        ' left margin, which this routine leaves unchanged.
        xPrintLocSingle = posXY.X
        yPrintLocSingle = posXY.Y

        ' The first header row uses wider spans, so "Slot Range" centers over 280 to 380, above In
        ' and Out, and "Remote" centers over 380 to 430.
        prSetAllTabsMarginRel(0, 80, 180, 280, 380, 430, 700)

        prColTextCenter(4, "Slot Range")
        prColTextCenter(5, "Remote")
        prCRLF()

        '            Set local tabs for columns.
        prSetAllTabsMarginRel(0, 80, 180, 280, 330, 380, 430, 700)

        'set up the column headers and so forth.
        prColText(0, "Device", 3.0F)
        prColText(1, "Location", 3.0F)
        prColText(2, "User Label", 3.0F)

        ' The second header row splits that span into In (280 to 330) and Out (330 to 380);
        ' Control is 380 to 430, and Comments run from 430 to 700.
        prColTextCenter(4, "In")
        prColTextCenter(5, "Out")
        prColTextCenter(6, "Control")
        prColText(6, "Comments")

        prCRLF()


        prVertQuarterLine()
        prHorzLineMarginRel(0.0, curTabArray(7))
        prVertHalfLine()


        prSetFont("Times New Roman", 8, FontStyle.Regular)

        For rr = prStartRow To prEndRow

            ' The device name is cell 1's formatted text, cut at the marker the same way
            ' prStripUnwantedDevNameStr cuts it.
            If grid.Rows(rr).Cells(1).FormattedValue.ToString.Contains(UNWANTED_DEVNAMESTR) Then
                unwantdDevNameStartIdx = grid.Rows(rr).Cells(1).FormattedValue.ToString.IndexOf(UNWANTED_DEVNAMESTR)
                prColText(0, grid.Rows(rr).Cells(1).FormattedValue.ToString.Remove(unwantdDevNameStartIdx), 3.0F)
            Else
                prColText(0, grid.Rows(rr).Cells(1).FormattedValue.ToString, 3.0F)
            End If
            ' Location, user label and comments come from Value rather than FormattedValue; a
            ' cell whose Value is Nothing prints as an empty string.
            prColText(1, Convert.ToString(grid.Rows(rr).Cells(2).Value), 4.0F)
            prColText(2, Convert.ToString(grid.Rows(rr).Cells(3).Value), 4.0F)
            prColTextCenter(4, grid.Rows(rr).Cells(4).FormattedValue.ToString)
            prColTextCenter(5, grid.Rows(rr).Cells(5).FormattedValue.ToString)
            prColTextCenter(6, grid.Rows(rr).Cells(6).FormattedValue.ToString)
            prColText(6, Convert.ToString(grid.Rows(rr).Cells(7).Value), 4.0F)
            prCRLF()

            prVertHalfLine()
        Next

        'Print vertical lines for a table. found out the y position of the first table line, and the length of the table.
        '   These could not be figured out ahead of time because the length of the table is arbitrary.
        '   The first table line is halfway into the last line of printing, a natural break.
        linePosYSingle = posXY.Y + 2.0F
        ' The lines start 2 below the header top and stop 5 above the cursor after the last row; a
        ' header at 300 and a cursor at 600 give a start of 302 and a length of 293.
        lineXLenSingle = (yPrintLocSingle - linePosYSingle) - 5
        For cpIdx = 1 To 6
            xPrintLocSingle = curTabArray(cpIdx) + marginLSingle
            ' The separator at tab 4 (330, between In and Out) starts 13 lower so it does not cut
            ' through the shared "Slot Range" heading.
            If cpIdx = 4 Then
                prVertLineAbs(linePosYSingle + 13, lineXLenSingle - 13)
            Else
                prVertLineAbs(linePosYSingle, lineXLenSingle)
            End If
        Next

    End Sub


    ''' <summary>
    ''' Two-line footer: the title with the date right-aligned, then "Page n of m" right-aligned
    ''' below it, for example "Page 2 of 5".
    ''' </summary>
    Public Sub prNetOverviewFooter(ByVal posXY As PointF, ByVal prCurPage As Integer, ByVal prEndPage As Integer)
        Dim prNowDayString As String
        Dim prPageHeader As String
        Dim prNowDay As Date = Today

        prNowDayString = Today.ToString("MMMM d, yyyy")
        prPageHeader = "Page " + prCurPage.ToString + " of " + prEndPage.ToString
        prSetFont("Times New Roman", 10, FontStyle.Regular)

        xPrintLocSingle = posXY.X
        yPrintLocSingle = posXY.Y

        prSetAllTabsMarginRel(0, marginRSingle - marginLSingle)

        prText("Garvavik Network Overview Report")
        prColTextRight(1, prNowDayString)
        prCRLF()

        prColTextRight(1, prPageHeader)

    End Sub


    ''' <summary>
    ''' Same as prNetOverviewHdrRight with a different title and narrower labels.
    ''' </summary>
    Public Sub prFirmUpdateHdrRight(ByVal prCtlMDevStr As String, ByVal prClkMDevStr As String)

        Dim prRightColMaxWidth As Single = marginRSingle - marginLSingle

        prSetAllTabsMarginRel(prRightColMaxWidth)

        prSetFont("Times New Roman", 12, FontStyle.Bold)
        prCRLF()

        prColTextRight(0, "Firmware Update", 10.0)
        prCRLF()

        prSetFont("Times New Roman", 10, FontStyle.Regular)
        ' Labels end 60 before the right edge, so values keep 50 units after their 10-unit pad
        ' before truncation.
        prSetAllTabsMarginRel(prRightColMaxWidth - 60, prRightColMaxWidth)

        prColTextRight(0, "Control Master:")
        prColTextRight(1, prCtlMDevStr, 10.0)
        prCRLF()

        prColTextRight(0, "Clock Master:")
        prColTextRight(1, prClkMDevStr, 10.0)
        prCRLF()


    End Sub

    ''' <summary>
    ''' Same three-row layout as prNetOverviewHdrLeft, with labels ending at prColWidth (140) and
    ''' values starting 10 after it.
    ''' </summary>
    Public Sub prFirmUpdateHdrLeft(ByVal prModeStr As String, ByVal prClkModeStr As String, ByVal prSRStr As String)

        Dim prColWidth As Single = 140

        prSetFont("Times New Roman", 12, FontStyle.Bold)
        prCRLF()
        prCRLF()

        prSetAllTabsMarginRel(prColWidth, prColWidth + 10, marginRSingle)

        prSetFont("Times New Roman", 10, FontStyle.Regular)

        prColTextRight(0, "Network Mode:")
        prColText(1, prModeStr)
        prCRLF()

        prColTextRight(0, "Clock Mode:")
        prColText(1, prClkModeStr)
        prCRLF()

        prColTextRight(0, "Network Sample Rate:")
        prColText(1, prSRStr)
        prCRLF()

    End Sub

    ''' <summary>
    ''' One page of the firmware table: device and location from cells 0 and 1, firmware version and
    ''' CRC from cells 70 and 72, and bootloader version and CRC from cells 73 and 75, for rows
    ''' prStartRow to prEndRow inclusive.
    ''' </summary>
    Public Sub prFirmUpdateTablePage(ByVal posXY As PointF, ByVal grid As DataGridView, ByVal prStartRow As Integer, ByVal prEndRow As Integer)
        Dim rr As Integer          'index to grid row.
        Dim lineXLenSingle As Single
        Dim linePosYSingle As Single
        Dim cpIdx As Integer
        Dim unwantdDevNameStartIdx As Integer

        prSetFont("Times New Roman", 9, FontStyle.Regular)

        xPrintLocSingle = posXY.X
        yPrintLocSingle = posXY.Y

        ' First header row: "Firmware" centers over 170 to 270 and "Bootloader" over 270 to 370.
        prSetAllTabsMarginRel(0, LEFT_PRINT_MARGIN, 170, 270, 370, 700)

        prColTextCenter(3, "Firmware")
        prColTextCenter(4, "Bootloader")
        prCRLF()

        ' Spans: device 0 to 70, location 70 to 170, firmware version 170 to 220, firmware CRC 220
        ' to 270, bootloader version 270 to 320 and bootloader CRC 320 to 370.
        prSetAllTabsMarginRel(0, LEFT_PRINT_MARGIN, 170, 220, 270, 320, 370, 700)

        prColText(0, "Device", 3.0F)
        prColText(1, "Location", 3.0F)
        prColTextCenter(3, "Version")
        prColTextCenter(4, "CRC")
        prColTextCenter(5, "Version")
        prColTextCenter(6, "CRC")
        prCRLF()


        prVertQuarterLine()
        prHorzLineMarginRel(0.0, curTabArray(6))
        prVertHalfLine()


        prSetFont("Times New Roman", 8, FontStyle.Regular)

        For rr = prStartRow To prEndRow
            ' The device name in cell 0 is cut at the marker, the same rule as in the overview
            ' table.
            If grid.Rows(rr).Cells(0).FormattedValue.ToString.Contains(UNWANTED_DEVNAMESTR) Then
                unwantdDevNameStartIdx = grid.Rows(rr).Cells(0).FormattedValue.ToString.IndexOf(UNWANTED_DEVNAMESTR)
                prColText(0, grid.Rows(rr).Cells(0).FormattedValue.ToString.Remove(unwantdDevNameStartIdx), 3.0F)
            Else
                prColText(0, grid.Rows(rr).Cells(0).FormattedValue.ToString, 3.0F)
            End If

            prColText(1, grid.Rows(rr).Cells(1).FormattedValue.ToString, 4.0F)
            prColTextCenter(3, grid.Rows(rr).Cells(70).FormattedValue.ToString)
            prColTextCenter(4, grid.Rows(rr).Cells(72).FormattedValue.ToString)
            prColTextCenter(5, grid.Rows(rr).Cells(73).FormattedValue.ToString)
            prColTextCenter(6, grid.Rows(rr).Cells(75).FormattedValue.ToString)
            prCRLF()

            prVertHalfLine()
        Next

        'Print vertical lines for a table. found a y position of the first table line, and the length of the table.
        '   These could not be figured out ahead of time because the length of the table is arbitrary.
        '   The first table line is halfway into the last line of printing, a natural break. (measured, not by magic!)
        linePosYSingle = posXY.Y + 2.0F
        ' Same line geometry as the overview table: start 2 below posXY.Y, stop 5 above the final
        ' cursor.
        lineXLenSingle = (yPrintLocSingle - linePosYSingle) - 5
        For cpIdx = 1 To 6
            xPrintLocSingle = curTabArray(cpIdx) + marginLSingle
            ' Separators at tabs 3 and 5 (220 and 320) start 13 lower so they do not cross the
            ' "Firmware" and "Bootloader" headings above each version/CRC pair.
            If cpIdx = 3 OrElse cpIdx = 5 Then
                prVertLineAbs(linePosYSingle + 13, lineXLenSingle - 13)
            Else
                prVertLineAbs(linePosYSingle, lineXLenSingle)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same two-line footer as prNetOverviewFooter with the firmware report title.
    ''' </summary>
    Public Sub prFirmUpdateFooter(ByVal posXY As PointF, ByVal prCurPage As Integer, ByVal prEndPage As Integer)
        Dim prNowDayString As String
        Dim prPageHeader As String
        Dim prNowDay As Date = Today

        prNowDayString = Today.ToString("MMMM d, yyyy")
        prPageHeader = "Page " + prCurPage.ToString + " of " + prEndPage.ToString
        prSetFont("Times New Roman", 10, FontStyle.Regular)

        xPrintLocSingle = posXY.X
        yPrintLocSingle = posXY.Y

        prSetAllTabsMarginRel(0, marginRSingle - marginLSingle)

        prText("Garvavik Firmware Update Report")
        prColTextRight(1, prNowDayString)
        prCRLF()

        prColTextRight(1, prPageHeader)

    End Sub

#End Region


#Region "High Level Device Detail Report Case"

    ''' <summary>
    ''' Builds the device report header. The right block prints first, then the left block starts
    ''' again at the top-left margin, and a frame 700 wide is drawn from the margin corner down to
    ''' the lower of the two blocks. Nothing prints when ActiveDevicePrintData is Nothing.
    ''' </summary>
    Friend Sub prDeviceDetailHeader()
        Dim curPen As Pen
        Dim printRectWidthSingle As Single
        Dim printRectHeightSingle As Single
        Dim prevTabSingle As Single
        Dim curTabSingle As Single

        With printService
            If .ActiveDevicePrintData IsNot Nothing Then

                curPen = New Pen(Color.Black, 1)

                prDevHdrRight(.ActiveDevicePrintData.DeviceLabelString, .ActiveDevicePrintData.LocationString, .ActiveDevicePrintData.UserLabelString, _
              .ActiveDevicePrintData.ControlMasterStatusString, .ActiveDevicePrintData.ClockMasterStatusString)
                prCRLF()


                ' Records how far down the right block reached, measured from the top margin.
                prevTabSingle = prGetYMarginRel()
                ' Returns to the top-left margin so the left block prints beside the right block
                ' rather than below it.
                prSetXYMarginRel(0, 0)
                prDevHdrMode(.ActiveDevicePrintData.ANetModeString, .ActiveDevicePrintData.ANetTXCfgString, .ActiveDevicePrintData.ANetRXCfgString, .ActiveDevicePrintData.MH10CfgString)

                prDevHdrClkSrc(.ActiveDevicePrintData.ClockSourceString)
                prDevHdrMicRemoteCtlGroup(.ActiveDevicePrintData.RemoteGroupString)

                ' Console control rows reuse the label/value tabs left by prDevHdrMode.
                With .ActiveDevicePrintData.Y2ConsoleControlData
                    prDevHdrY2MicCtrlInfo(.ccs1String, .ccs2String, .ccs3String, .ccs4String, .mcontrolSourceString)
                    prY2MYMode(.consolemodeString)
                End With

                With .ActiveDevicePrintData.RCIMonitorData
                    prDevHdrRCIMonitor(.outputSlotString, .syncStatusString)
                    prCRLF()

                    curTabSingle = prGetYMarginRel()
                    ' Whichever block reached lower sets the frame height and the row where
                    ' printing continues.
                    If (prevTabSingle > curTabSingle) Then
                        curTabSingle = prevTabSingle
                        prSetYMarginRel(curTabSingle)
                    End If

                    printRectHeightSingle = curTabSingle
                    ' 700 equals RIGHT_PRINT_MARGIN minus LEFT_PRINT_MARGIN (770 - 70).
                    printRectWidthSingle = 700
                    curPen.Dispose()
                    curPen = New Pen(Color.Black, 3)
                    ' prSetPen makes the 3-unit pen current for the module, so later rules and
                    ' column lines draw with it until prSetPen or prSetPrintInit sets another.
                    prSetPen(curPen)
                    ownsPen = True
                    prRectRel(0, 0, printRectWidthSingle, printRectHeightSingle)
                End With
            End If

        End With
    End Sub


#End Region

End Module
