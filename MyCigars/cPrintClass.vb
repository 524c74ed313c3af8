Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports System.Text
''' <summary>
''' Wraps the PrintPageEventArgs of the page being printed and keeps its own cursor (CurrentX,
''' CurrentY) in page units. Every member that measures or draws goes through that page's Graphics,
''' so PrintPage must be set first.
''' </summary>
Public Class cPrintClass


	'ModuleName: cPrintClass
	'Purpose: Common Printing Routines and Support Code for Printing to Printer


#Region " Type Declarations "

	Private Structure typPage
		Dim Left As Single
		Dim Right As Single
		Dim Top As Single
		Dim Bottom As Single
		Dim Height As Single
		Dim Width As Single
	End Structure


#End Region


#Region " Private Variable Declarations "
	Private Page As typPage

	Private msTitleMain As String = ""
	Private msTitleSub As String = ""
	''' <summary>
	''' Subtracted from the measured line height each time the cursor moves down, so lines sit 2
	''' units closer than MeasureString reports. A 16-unit line advances 14.
	''' </summary>
	Private Const CTrim As Single = 2

	Private _Font As Font = New Font("Times New Roman", 10, FontStyle.Regular)
	Private _DrawBrush As SolidBrush = New SolidBrush(Color.Black)
	Private _FontBackColor As Color = Color.White
	Private _FontAntiAlias As Boolean
	Private _DrawWidth As Integer = 1
	Private mCX As Single
	Private mCY As Single

	Private _Paper As System.Drawing.Printing.PrintPageEventArgs
	Private mPageNumber As Integer = 1
#End Region


#Region " Properties "
	Public Property PrinterFont() As System.Drawing.Font
		Get
			Return _Font
		End Get
		Set(ByVal Value As System.Drawing.Font)
			_Font = Value
		End Set
	End Property
	Public Property FontName() As String
		Get 'Return Font Style as Specified
			Return _Font.Name
		End Get 'Get Font Style as Specified
		Set(ByVal Value As String) 'User is specifying a new font
			If Value.Length = 0 Then Value = "Times New Roman"

			_Font = New Font(Value, _Font.Size, _Font.Style)
		End Set
	End Property
	Public Property FontBold() As Boolean
		Get 'Return the specified FontDecoration Bold state
			Return (_Font.Style And FontStyle.Bold) = FontStyle.Bold
		End Get 'Get the specified FontDecoration Bold state
		Set(ByVal Value As Boolean) 'User is specifying the font style Bold state
			If Value Then 'User wants the Font styel to be Bold
				_Font = New Font(_Font, _Font.Style Or FontStyle.Bold)
			Else 'User wants the Font style to be Regular
				_Font = New Font(_Font, _Font.Style And Not FontStyle.Bold)
			End If
		End Set
	End Property
	Public Property FontItalic() As Boolean
		Get 'Return the specified FontDecoration Italic state
			Return (_Font.Style And FontStyle.Italic) = FontStyle.Italic
		End Get 'Get the specified FontDecoration Italic state
		Set(ByVal Value As Boolean) 'User is specifying the Font style Italic state
			If Value Then 'User wants the Font style to be Italic
				_Font = New Font(_Font, _Font.Style Or FontStyle.Italic)
			Else 'User want the Font style to be Regular
				_Font = New Font(_Font, _Font.Style And Not FontStyle.Italic)
			End If
		End Set
	End Property
	Public Property FontStrikeout() As Boolean
		Get 'Return the specififed FontDecoration Strikeout state
			Return (_Font.Style And FontStyle.Strikeout) = FontStyle.Strikeout
		End Get 'Get the specified Fontdecoration Strikeout state
		Set(ByVal Value As Boolean) 'User is specifying the FontStyle Strikeout state
			If Value Then 'User want the Font Style to be Strikeout
				_Font = New Font(_Font, _Font.Style Or FontStyle.Strikeout)
			Else
				_Font = New Font(_Font, _Font.Style And Not FontStyle.Strikeout)
			End If
		End Set
	End Property
	Public Property FontUnderline() As Boolean
		Get 'Return the specified FontDecoration Underline State
			Return (_Font.Style And FontStyle.Underline) = FontStyle.Underline
		End Get 'Get the specified FontDecoration Underline State
		Set(ByVal Value As Boolean) 'User is specifying the FontDecoration Value
			If Value Then 'User wants the FontDeCoration value to be underline
				_Font = New Font(_Font, _Font.Style Or FontStyle.Underline)
			Else
				_Font = New Font(_Font, _Font.Style And Not FontStyle.Underline)
			End If
		End Set
	End Property
	Public Property FontSize() As Single
		Get 'Returns the value of font Size
			Return _Font.Size
		End Get 'Get the value of the font Size
		Set(ByVal Value As Single) 'User is specifying the font Size Value
			_Font = New Font(_Font.Name, Value, _Font.Style)
		End Set
	End Property
	Public Property FontForeColor() As Color
		Get 'Return the value of the Font Forecolor property
			Return _DrawBrush.Color
		End Get 'Get the value of the Font Forecolor property
		Set(ByVal Value As Color) 'User is specifying the font Forecolor property
			_DrawBrush = New SolidBrush(Value)
		End Set
	End Property
	Public Property FontBackColor() As Color
		Get 'Return the current value of the font back color property
			Return _FontBackColor
		End Get 'Get the current value of the font back color
		Set(ByVal Value As Color) 'User is specifying the font back ground color property
			_FontBackColor = Value
		End Set
	End Property
	Public ReadOnly Property FontTextHeight() As Single
		Get
			' Measures a fixed sample word so the line height depends only on the font, not on the
			' text about to be printed.
			Return _Paper.Graphics.MeasureString("Morgan", _Font).Height
		End Get
	End Property
	Public Function FontTextWidth(ByVal tString As String) As Single
		Return _Paper.Graphics.MeasureString(tString, _Font).Width
	End Function
	Public Property FontAntiAlias() As Boolean
		Get
			Return _FontAntiAlias
		End Get
		Set(ByVal Value As Boolean)
			_FontAntiAlias = Value
			' The hint is set on the current page's Graphics, so PrintPage must already be set.
			If _FontAntiAlias Then
				_Paper.Graphics.TextRenderingHint = TextRenderingHint.AntiAlias
			Else
				_Paper.Graphics.TextRenderingHint = TextRenderingHint.SystemDefault
			End If
		End Set
	End Property
	Public Property DrawWidth() As Integer
		Get
			Return _DrawWidth
		End Get
		Set(ByVal Value As Integer)
			_DrawWidth = Value
		End Set
	End Property
	Public Property CurrentX() As Single
		Get 'Directly Returns Page Left
			Return mCX
		End Get 'Directly Return Page Left
		Set(ByVal Value As Single)
			mCX = Value
		End Set
	End Property
	Public Property CurrentY() As Single
		Get  'Directly return the Value of Page Top
			Return mCY
		End Get  'Directly return the value of Page Top
		Set(ByVal Value As Single)
			mCY = Value
		End Set
	End Property
	Public ReadOnly Property HasMorePages() As Boolean
		Get  'Returns if this is the last page
			Return _Paper.HasMorePages
		End Get  'Return the value of the last page
	End Property
	''' <summary>
	''' Set this at the start of every PrintPage event, before any other member that draws or
	''' measures. Each call also moves the cursor back to the top-left of the printable area.
	''' </summary>
	Public WriteOnly Property PrintPage() As System.Drawing.Printing.PrintPageEventArgs
		'-------Needs to be called in the BeginPrinting event ------
		Set(ByVal Value As System.Drawing.Printing.PrintPageEventArgs)
			_Paper = Value

			Page.Top = _Paper.PageSettings.PrintableArea.Top
			Page.Left = _Paper.PageSettings.PrintableArea.Left

			' In landscape, width/height and right/bottom are swapped so that PageWidth and
			' PageHeight follow the turned page.
			If _Paper.PageSettings.Landscape Then
				Page.Width = _Paper.PageSettings.PrintableArea.Height
				Page.Right = _Paper.PageSettings.PrintableArea.Bottom
				Page.Height = _Paper.PageSettings.PrintableArea.Width
				Page.Bottom = _Paper.PageSettings.PrintableArea.Right
			Else
				Page.Width = _Paper.PageSettings.PrintableArea.Width
				Page.Right = _Paper.PageSettings.PrintableArea.Right
				Page.Height = _Paper.PageSettings.PrintableArea.Height
				Page.Bottom = _Paper.PageSettings.PrintableArea.Bottom
			End If
			' Mono leaves PrintableArea empty, and its printer graphics draws text in points (1/72
			' inch) whatever PageUnit says. There the graphics is set to points (so lines agree with
			' the text) and the margin bounds (1/100 inch) stand in, turned into points. Width and
			' Height are used below as the right and bottom edges (PrintableArea starts near 0), so
			' they take the right and bottom.
			If _Paper.PageSettings.PrintableArea.IsEmpty Then
				_Paper.Graphics.PageUnit = GraphicsUnit.Point
				Page.Top = _Paper.MarginBounds.Top * 0.72F : Page.Left = _Paper.MarginBounds.Left * 0.72F
				Page.Right = _Paper.MarginBounds.Right * 0.72F : Page.Width = Page.Right
				Page.Bottom = _Paper.MarginBounds.Bottom * 0.72F : Page.Height = Page.Bottom
			End If

			mCX = Page.Left : mCY = Page.Top

		End Set
	End Property
	Public Property PageNumber() As Integer
		Get
			Return mPageNumber
		End Get
		Set(ByVal value As Integer)
			mPageNumber = value
		End Set
	End Property
	Public ReadOnly Property PageTop() As Single
		Get  'Directly return the Value of Page Top
			Return Page.Top
		End Get  'Directly return the value of Page Top
	End Property
	Public ReadOnly Property PageBottom() As Single
		Get 'Return the Value of Page Bottom
			Return Page.Bottom
		End Get 'Return the value of Page Bottom
	End Property
	Public ReadOnly Property PageWidth() As Single
		Get 'Directly return the value of Page Width
			Return Page.Width
		End Get 'Directly return he value of Page Width
	End Property
	Public ReadOnly Property PageHeight() As Single
		Get 'Directly return the Value of Page Height 
			Return Page.Height
		End Get 'Directly return the value of Page Height
	End Property
	Public ReadOnly Property PageLeft() As Single
		Get
			Return Page.Left
		End Get
	End Property
#End Region


#Region " Public Subroutines and Functions "
	''' <summary>
	''' Wraps text at word boundaries between the cursor (or LeftMargin) and RightMargin, down
	''' towards the page bottom. LeftMargin is used only when above zero. RightMargin falls back to
	''' the page width when it is left of the cursor or past the page. Without SameLine the cursor
	''' moves below the block and back to Page.Left. With SameLine it keeps its y and jumps to
	''' RightMargin.
	''' </summary>
	Public Function pPrintM(ByRef PrintVar As String, _
			Optional ByVal LeftMargin As Single = -1, _
			Optional ByVal RightMargin As Single = -1, _
			Optional ByVal PrintCentered As Boolean = False, _
			Optional ByVal SameLine As Boolean = False) As Single

		Dim sHeight As Single
		Dim strFit As Integer   'How much the text box holds before breaking word
		Dim intLinesFilled As Integer
		Dim rr As RectangleF
		Dim sz As SizeF
		Dim sf As StringFormat
		Dim strTemp As String
		Dim szPage As SizeF
		'--------------------------------------------------------
		'Purpose: Prints a string of text that is longer
		'         than one-line to the printer. This means that
		'         the text is broken up into pieces that are
		'         placed in a Rectangle that is the width of the
		'         printed page. The text is broken up with Pprint
		'         when it has to, at a Space between words so that
		'         no word is split in the middle. This feature
		'         is known as "text-wrap"
		'Date of Creation: 29 December 2000
		'           Parameters:
		'                   PrintVar: normal string to print; when not
		'                         all fits, it is handed back holding the rest
		'               LeftMargin: Left Margin (printing start)
		'               RightMargin: for text wrapping
		'                   PrintCentered: Center text?
		'                   SameLine: Print on the same line?
		'                   Return Y: current print position on page
		'--------------------------------------------------------
		If LeftMargin > 0 Then mCX = LeftMargin
		'Start printing at the Page. Left
		If mCX > Page.Width Then mCX = Page.Left
		'Right Margin is not set or Invalid
		If RightMargin < mCX Or RightMargin > Page.Width Then RightMargin = Page.Width

		sf = New StringFormat

		sz = _Paper.Graphics.MeasureString(PrintVar, _Font)
		' Height of the whole string on one unbroken line, used as the height of each wrapped
		' line.
		sHeight = sz.Height

		'Format empty space in which Pprint is to display print variable
		rr = New RectangleF(mCX, mCY, RightMargin - mCX, Page.Height - mCY)
		''Get the area width of the text box
		szPage = New SizeF(RightMargin - mCX, Page.Height - mCY - sHeight)

		sf.Trimming = StringTrimming.Word
		If PrintCentered Then sf.Alignment = StringAlignment.Center

		'-------------------------------------------------------------------------------------------------
		' The code below arrives at the amount of lines that the print label takes up
		'- This variable is multiplied by the string height, ensuring less lines than are available are written
		'over by future statements
		'-------------------------------------------------------------------------------------------------
		'Figure out how much text will fit in the rectangle
		_Paper.Graphics.MeasureString(PrintVar, _Font, szPage, sf, strFit, intLinesFilled)
		' The back colour spans the full wrap width for every filled line, not just the text
		' width. For example, 3 lines of 16 give a band 48 high.
		PrintBackgroundColor(szPage.Width, sHeight * intLinesFilled)

		'Extract as much text as will fit into Printvar
		strTemp = PrintVar.Substring(0, strFit)

		_Paper.Graphics.DrawString(strTemp, _Font, _DrawBrush, rr, sf)

		'The last of the variable was not printed
		If strFit < PrintVar.Length Then

			PrintVar = PrintVar.Substring(strFit)
			' Asks the print loop for another page when only part of the text fitted. Only the
			' first strFit characters were drawn; PrintVar hands the rest back to the caller.
			_Paper.HasMorePages = True

		Else
			'All of the remaining string was printing in the Rectangle

			_Paper.HasMorePages = False

		End If

		If SameLine Then
			mCX = RightMargin
		Else
			mCY += sHeight * intLinesFilled
			mCX = Page.Left
		End If

		' The y just below the block: the moved cursor itself without SameLine. With mCY 100, line
		' height 16 and 3 lines, the cursor becomes 148 and 148 is returned.
		Return If(SameLine, mCY + sHeight * intLinesFilled, mCY)

	End Function 'Pprint 

	''' <summary>
	''' An empty string only moves to the next line, and with SameLine it does nothing. A LeftMargin
	''' of 0 is honoured here, unlike pPrintM. Text wider than the room left before the page width
	''' is handed to pPrintM.
	''' </summary>
	Public Sub pPrint(Optional ByVal PrintVar As String = "", _
		Optional ByVal LeftMargin As Single = -1, _
		Optional ByVal SameLine As Boolean = False)

		Dim sHeight As Single
		Dim sWidth As Single
		Dim RightMargin As Single
		Dim yPos As Single    '0 for same line on pages
		Dim sz As SizeF

		'---------------------------------------------------------
		'Purpose: Prints a normal string to the printed page
		'Date Written: 29 December 2000
		'Parameters:
		'           PrintVar -> String to be printed
		'           LeftMargin -> Left Margin
		'           SameLine -> Boolean
		'Return Y -> Current print position on the page
		'-------------------------------------------------------------------------
		'Skip to next line (no other code is executed in this procedure)
		If PrintVar.Length = 0 Then
			If Not SameLine Then
				'Get the font height
				sz = _Paper.Graphics.MeasureString("Morgan", _Font)
				sHeight = sz.Height
				mCX = Page.Left
				mCY += sHeight - CTrim
			End If
			Exit Sub '----> You are done - don't do any more
		End If
		'------------------------------------------------------
		'All of the code below here means to print something.
		'------------------------------------------------------
		RightMargin = Page.Width

		' The -1 default keeps the current cursor x.
		If LeftMargin >= 0 Then mCX = LeftMargin

		'Start printing at the Page Left
		If mCX > RightMargin Then mCX = Page.Left

		'Width of Pprint stringPrint Variable string is in specified measuring unit
		sz = _Paper.Graphics.MeasureString(PrintVar, _Font)
		sWidth = sz.Width

		'Add long string here
		If mCX + sWidth > RightMargin Then  'Pprint would go past right margin

			' LeftMargin is passed through unchanged, so -1 still means "start at the cursor".
			pPrintM(PrintVar, LeftMargin, -1, False, SameLine)  'Basically, print only what will fit

		Else 'Printvar will fit within the margins

			sz = _Paper.Graphics.MeasureString(PrintVar, _Font)
			sHeight = sz.Height
			yPos = sHeight  'Set y Axis value, and allow for next line

			PrintBackgroundColor(sWidth, sHeight)

			'Print the text at (mCX), mCY)
			_Paper.Graphics.DrawString(PrintVar, _Font, _DrawBrush, mCX, mCY)

			' SameLine leaves y alone and places the cursor just after the text, so the next call
			' continues the line.
			If SameLine Then
				mCX = mCX + sWidth
			Else
				mCY += yPos - CTrim
				mCX = Page.Left
			End If

		End If '------> Pprint endif
	End Sub

	''' <summary>
	''' Each CRLF-separated piece is centred on its own line within ColWidth, starting at
	''' LeftMargin. Only the last piece honours SameLine; earlier pieces always end their line.
	''' </summary>
	Public Sub pCenter(ByVal PrintVar As String, Optional ByVal SameLine As Boolean = False, _
		Optional ByVal ColWidth As Single = -1, Optional ByVal LeftMargin As Single = -1)
		Dim i As Integer    ' loop index
		Dim iStart As Integer  ' index of first character of line
		Dim sToPrint As String = ""  'text to print
		Dim sWidth As Single ' width of text to print
		Dim sz As SizeF

		' New arguments for this version.
		'If left margin not specified, center between page margins.
		'If col width not specified, center on page width. 

		If LeftMargin < Page.Left Then LeftMargin = Page.Left
		If ColWidth = -1 Then ColWidth = Page.Width - LeftMargin

		'if the string contains a <cr><lf>, print before and after
		Do
			' InStr is 1-based and returns 0 when no break is left, which ends the loop after the
			' final piece.
			i = InStr(PrintVar, vbCrLf)
			If i > 0 Then
				sToPrint = PrintVar.Substring(0, i - 1)
				PrintVar = PrintVar.Substring(i + 1)
			Else
				sToPrint = PrintVar
			End If

			'width of the string in the specified measuring unit
			sz = _Paper.Graphics.MeasureString(sToPrint, _Font)
			sWidth = sz.Width

			'if text to be printed is longer than page width
			If sWidth > Page.Width Then
				' Whether to wrap is decided against the full page width, not ColWidth. Wrapped
				' text is centred inside the column by pPrintM.
				pPrintM(sToPrint, LeftMargin, LeftMargin + ColWidth, True, SameLine And i = 0)
				'PrintM automatically increments CY, continues printing text until text has all printed
			Else
				'center string between left and right margins
				mCX = LeftMargin + (ColWidth - sWidth) / 2
				' No LeftMargin is passed, so pPrint starts at the x set just above.
				pPrint(sToPrint, , SameLine And i = 0)
			End If
		Loop Until i = 0
	End Sub

	''' <summary>
	''' Draws text so that it ends at RightMargin. With the default, the text starts at the current
	''' x instead. Afterwards the cursor x is left at the right edge, which is where SameLine
	''' continues.
	''' </summary>
	Public Function pRightJust(ByVal PrintVar As String, _
		Optional ByVal RightMargin As Single = -1, _
		Optional ByVal SameLine As Boolean = False) As Single

		Dim sWidth As Single
		Dim sHeight As Single
		Dim sz As SizeF

		sWidth = _Paper.Graphics.MeasureString(PrintVar, _Font).Width
		sHeight = _Paper.Graphics.MeasureString(PrintVar, _Font).Height

		If RightMargin < 0 Then
			RightMargin = mCX + sWidth 'Default value is the current x position
		End If

		mCX = RightMargin
		RightMargin = RightMargin - sWidth

		PrintBackgroundColor(sWidth, sHeight)

		_Paper.Graphics.DrawString(PrintVar, _Font, _DrawBrush, RightMargin, mCY)

		If Not SameLine Then
			mCY += sHeight - CTrim  'Next line
			mCX = Page.Left
		End If

		Return RightMargin 'Return value is the Left x-position of the printed text

	End Function

	''' <summary>
	''' Draws text ending xFromRight units before the page width. Without SameLine the cursor moves
	''' down a line, but x is set to the tab position, not Page.Left. With SameLine the cursor does
	''' not move at all.
	''' </summary>
	Public Sub pRightTab(ByVal PrintVar As String, _
			Optional ByVal xFromRight As Single = 10, _
			Optional ByVal SameLine As Boolean = False)
		Dim sWidth As Single
		Dim sHeight As Single

		sWidth = _Paper.Graphics.MeasureString(PrintVar, _Font).Width
		sHeight = _Paper.Graphics.MeasureString(PrintVar, _Font).Height

		PrintBackgroundColor(sWidth, sHeight)

		_Paper.Graphics.DrawString(PrintVar, _Font, _DrawBrush, Page.Width - sWidth - xFromRight, mCY)

		If Not SameLine Then
			mCY += sHeight - CTrim
			mCX = Page.Width - xFromRight
		End If

	End Sub

	''' <summary>
	''' Any transform already on the page's Graphics is cleared, both before and after drawing. The
	''' cursor is not moved.
	''' </summary>
	Public Sub pPrintRotated(ByVal PrintVar As String, _
				ByVal X As Single, ByVal Y As Single, ByVal Degrees As Single)
		'---------------------------------------------------------
		'Purpose: Prints a string of text at a specified angle on
		'         the page. This angle could be any angle between
		'         0 and 359 degrees. It can not be in radians
		'         If 0 (Or 360) is specified then the text will print
		'         normally. The text origin (0,0) is the upper-left
		'         corner or rather it is shifted down to the middle of
		'         the string corresponding to the rotation of the string
		'Date Created: 29 December 2000
		'       Parameters:
		'         PrintVar: String to be printed
		'       X: horizontal axis
		'       Y:      vertical axis
		'       Degrees:  Rotate degrees
		'---------------------------------------------------------
		Dim tStringHeight As Single
		Dim tStringWidth As Single

		tStringWidth = _Paper.Graphics.MeasureString(PrintVar, _Font).Width
		tStringHeight = _Paper.Graphics.MeasureString(PrintVar, _Font).Height

		_Paper.Graphics.ResetTransform()

		' Translating first makes the rotation turn around (X, Y) rather than the page origin.
		_Paper.Graphics.TranslateTransform(X, Y)
		_Paper.Graphics.RotateTransform(Degrees)

		'-----||to print the text to the specified degree -||-----
		If _FontBackColor <> Color.White Then
			' Drawn in the rotated space, so the box turns with the text.
			_Paper.Graphics.FillRectangle(New SolidBrush(_FontBackColor), 0, 0, tStringWidth, tStringHeight)
			_Paper.Graphics.DrawRectangle(New Pen(_FontBackColor, _DrawWidth), 0, 0, tStringWidth, tStringHeight)
		End If

		_Paper.Graphics.DrawString(PrintVar, _Font, _DrawBrush, 0, 0)

		_Paper.Graphics.ResetTransform()

	End Sub

	''' <summary>
	''' The glyph is a square the size of the font's Height in whole pixels. The cursor moves right
	''' by that amount and stays on the same line. LeftMargin is used only when above zero.
	''' </summary>
	Public Sub pBullet(Optional ByVal LeftMargin As Single = -1, _
							Optional ByVal BulletType As MenuGlyph = MenuGlyph.Bullet, _
							Optional ByVal vbUseBackgroundColor As Boolean = False)
		Dim r As Integer
		'-------------------------------------------------------------------------
		'Purpose: prints a bullet on the page instead of having a done
		'         function for bullets, arrows, etc.. Bullets, arrows and
		'         checkmarks are available to print now
		'Written: 29 December 2000
		'    Parameters:
		'      LeftMargin: beginning page point (optional)
		'      BulletType: MenuGlyph to be placed
		'          Bullet is the default function parameter
		'          Arrow and Checkmark are also available
		'      vbUseBackgroundColor: if true, use the background
		'          color when drawing the glyph

		r = _Font.Height

		If LeftMargin > 0 Then mCX = LeftMargin
		If mCX > Page.Width Then mCX = Page.Left

		If vbUseBackgroundColor Then
			ControlPaint.DrawMenuGlyph(_Paper.Graphics, CInt(mCX), CInt(mCY), r, r, _
				BulletType, _DrawBrush.Color, _FontBackColor)
		Else
			' Without vbUseBackgroundColor the glyph background is white, whatever FontBackColor
			' is.
			ControlPaint.DrawMenuGlyph(_Paper.Graphics, CInt(mCX), CInt(mCY), r, r, _
				BulletType, _DrawBrush.Color, Color.White)
		End If

		mCX += r

	End Sub

	''' <summary>
	''' The advance is the measured height of a font a quarter the size, not a quarter of the
	''' current line. A 10-point font gives a 2.5-point font. Sizes below 1 point are raised to 1.
	''' </summary>
	Public Sub pQuarterSpace()
		Dim sHeight As Single ' height of print
		Dim smallFont As Font
		Dim sFontSize As Single
		Dim sz As SizeF
		'-------------------------------------------------------------------------
		'Purpose: Skip a quarter line in
		'         whatever font that is current
		'Written: 29 December 2000
		'-------------------------------------------------------------------------
		sFontSize = _Font.Size / 4
		If sFontSize < 1 Then sFontSize = 1

		smallFont = New Font(_Font.Name, sFontSize, _Font.Style)

		sz = _Paper.Graphics.MeasureString("Morgan", smallFont)
		sHeight = sz.Height

		' Advance the current position to the next line (x, y).
		mCX = Page.Left
		mCY += sHeight - CTrim

		' The temporary font is created on each call and released here.
		smallFont.Dispose()
	End Sub

	''' <summary>
	''' Same as pQuarterSpace with a half-size font, for example 10 points to 5.
	''' </summary>
	Public Sub pHalfSpace()
		Dim sHeight As Single ' print font
		Dim smallFont As Font ' print font
		Dim sFontSize As Single   ' font point size
		Dim sz As SizeF

		'-------------------------------------------------------------------------
		'Purpose: Print 1/2 line spacing
		'     Parameters:
		'          Return X: Left Margin
		'   Consider: Keep track of Y-offsets, so that
		'             you don't write over any text
		'-------------------------------------------------------------------------
		sFontSize = _Font.Size / 2
		If sFontSize < 1 Then sFontSize = 1
		smallFont = New Font(_Font.Name, sFontSize, _Font.Style)

		sz = _Paper.Graphics.MeasureString("Morgan", smallFont)
		sHeight = sz.Height

		' Advance the current position to the next line (x, y).
		mCX = Page.Left
		mCY += sHeight - CTrim

		smallFont.Dispose()
	End Sub

	''' <summary>
	''' Uses a one-and-a-half-size font, for example 10 points to 15. The minimum of 1 only matters
	''' below two thirds of a point.
	''' </summary>
	Public Sub p15Space()
		Dim sHeight As Single   ' the height of the font
		Dim smallFont As Font  'new font
		Dim sFontSize As Single
		Dim sz As SizeF
		'-------------------------------------------------------------------------
		'Purpose: Skip one and a half lines of the current font
		'Written: 29 December 2000
		sFontSize = _Font.Size + (_Font.Size / 2)  'One and a half times the current font's point size
		If sFontSize < 1 Then sFontSize = 1
		smallFont = New Font(_Font.Name, sFontSize, _Font.Style)

		' Advance the current position to the next line (X, Y).
		sz = _Paper.Graphics.MeasureString("Morgan", smallFont)
		sHeight = sz.Height

		mCX = Page.Left
		mCY += sHeight - CTrim

		smallFont.Dispose()

	End Sub

	''' <summary>
	''' Each -1 falls back to the cursor, and the cursor is not moved. LineWidth is used, not
	''' DrawWidth.
	''' </summary>
	Public Sub pVerticalLine(Optional ByVal LeftPos As Single = -1, _
			Optional ByVal TopPos As Single = -1, _
			Optional ByVal BottomPos As Single = -1, _
			Optional ByVal LineWidth As Integer = 1)
		Dim MyPen As Pen
		Dim sFontBottom As Font
		Dim sHeight As Single
		Dim sz As SizeF

		MyPen = New Pen(_DrawBrush, LineWidth)

		If BottomPos = -1 Then   'if no Value is passed in use the normal font height *2
			' The default bottom always uses a 10-point font, so it sits two such lines above
			' Page.Height whatever the current font size.
			sFontBottom = New Font(_Font.Name, 10, FontStyle.Regular)
			sz = _Paper.Graphics.MeasureString("Morgan", sFontBottom)
			sHeight = sz.Height
			BottomPos = Page.Height - (sHeight * 2)
		End If

		If LeftPos = -1 Then LeftPos = mCX 'If nothing is passed in then go with currentX position
		' A line given past the page width is drawn 10 units inside it.
		If LeftPos > Page.Width Then LeftPos = Page.Width - 10 'Don't go off the page

		If TopPos = -1 Then TopPos = mCY

		'Now draw the vertical line
		_Paper.Graphics.DrawLine(MyPen, LeftPos, TopPos, LeftPos, BottomPos)

		MyPen.Dispose()
	End Sub

	''' <summary>
	''' With IncludeSpace the cursor moves down 3 before and 3 after, 6 in all, and the line lies
	''' between. x is not changed. LineWidth is used, not DrawWidth.
	''' </summary>
	Public Sub pLine(Optional ByVal LeftMargin As Single = -1, _
			Optional ByVal RightMargin As Single = -1, _
			Optional ByVal LineWidth As Integer = 1, _
			Optional ByVal IncludeSpace As Boolean = True)
		Dim MyPen As Pen

		MyPen = New Pen(_DrawBrush, LineWidth)

		If LeftMargin = -1 Then LeftMargin = Page.Left

		'Horizontal line half the width of the paper
		'Always assume that Y has already been specified
		'before we draw the line - but we can decide if
		'we want to use space or not by setting the IncludeSpace
		If IncludeSpace Then mCY += 3 'Optional Code to include space


		' Also covers the -1 default.
		If RightMargin <= LeftMargin Then RightMargin = Page.Width
		_Paper.Graphics.DrawLine(MyPen, LeftMargin, mCY, RightMargin, mCY)

		If IncludeSpace Then mCY += 3

	End Sub

	''' <summary>
	''' The two lines are 3 apart. y advances 9 with IncludeSpace and 3 without.
	''' </summary>
	Public Sub pDoubleLine(Optional ByVal LeftMargin As Single = -1, _
			Optional ByVal RightMargin As Single = -1, _
			Optional ByVal LineWidth As Integer = 1, _
			Optional ByVal IncludeSpace As Boolean = True)
		Dim MyPen As Pen

		MyPen = New Pen(_DrawBrush, LineWidth)

		If LeftMargin = -1 Then LeftMargin = Page.Left

		'First Line: Horizontal line half the width of the paper
		'Always assume that Y has already been specified
		'before we draw the line - but we can decide if
		'we want to use space or not by setting the IncludeSpace
		If IncludeSpace Then mCY += 3 'Optional Code to include space


		If RightMargin <= LeftMargin Then RightMargin = Page.Width
		_Paper.Graphics.DrawLine(MyPen, LeftMargin, mCY, RightMargin, mCY)

		'Second Line: Add three spaces and draw the second line as the first
		mCY += 3
		_Paper.Graphics.DrawLine(MyPen, LeftMargin, mCY, RightMargin, mCY)

		If IncludeSpace Then mCY += 3

	End Sub

	Public Sub pBoxHatch(ByVal bLeft As Single, ByVal bTop As Single, _
			ByVal bWidth As Single, ByVal bHeight As Single, _
			ByVal LineColor As System.Drawing.Color, _
			ByVal FillColor As System.Drawing.Color, _
			ByVal FillType As System.Drawing.Drawing2D.HatchStyle)


		' LineColor is the hatch foreground as well as the border colour. The cursor is not moved.
		Dim br As System.Drawing.Drawing2D.HatchBrush = New System.Drawing.Drawing2D.HatchBrush(FillType, LineColor, FillColor)

		_Paper.Graphics.FillRectangle(br, bLeft, bTop, bWidth, bHeight)
		_Paper.Graphics.DrawRectangle(New Pen(LineColor, _DrawWidth), bLeft, bTop, bWidth, bHeight)
	End Sub

	''' <summary>
	''' Colours are OLE colour integers converted with ColorTranslator.FromOle, and any negative
	''' value means the default. A missing fill colour takes the line colour, so a filled box is
	''' then solid.
	''' </summary>
	Public Sub pBox(Optional ByVal bLeft As Single = -1, _
			Optional ByVal bTop As Single = -1, _
			Optional ByVal bWidth As Single = -1, _
			Optional ByVal bHeight As Single = -1, _
			Optional ByVal ColorLine As Integer = -1, _
			Optional ByVal ColorFill As Integer = -1, _
			Optional ByVal FilledBox As Boolean = False)

		Dim sFill, sLine As Color
		Dim sHeight As Single
		Dim MyBrush As SolidBrush
		Dim Mypen As Pen
		sHeight = _Paper.Graphics.MeasureString("Morgan", _Font).Height  'A Box should 
		'  default to current font size

		'Set up specified with Line color and fill color or assume current fore and backcolor
		If ColorLine < 0 Then
			sLine = _DrawBrush.Color
		Else
			sLine = System.Drawing.ColorTranslator.FromOle(ColorLine)
		End If

		If ColorFill < 0 Then
			sFill = sLine
		Else
			sFill = System.Drawing.ColorTranslator.FromOle(ColorFill)
		End If

		If bLeft = -1 Then bLeft = mCX 'If not specified, assume at current x position
		If bTop = -1 Then bTop = mCY 'If not specified, assume at current y position

		' Falls back to 0, not Page.Left.
		If bLeft < Page.Left Then bLeft = 0 'If this value is invalid then start the box
		'at the left position of the page
		If bTop < Page.Top Then bTop = Page.Top 'If this value is invalid then start the box
		'at the top of the page

		If bWidth < 1 Then bWidth = Page.Width - bLeft 'If measurements are not specified
		'Then default to - make width go to edge
		' of paper margin, - height goes to current font size
		If bHeight < 1 Then bHeight = sHeight

		If FilledBox Then 'Check to see if box should be filled

			MyBrush = New System.Drawing.SolidBrush(sFill)
			_Paper.Graphics.FillRectangle(MyBrush, bLeft, bTop, bWidth, bHeight)

			'Using a pen with the color we defined earlier, draw a rectangle. 
			Mypen = New Pen(sLine, _DrawWidth)
			_Paper.Graphics.DrawRectangle(Mypen, bLeft, bTop, bWidth, bHeight)

		Else 'Filled box flag was not set

			Mypen = New Pen(sLine, _DrawWidth)
			_Paper.Graphics.DrawRectangle(Mypen, bLeft, bTop, bWidth, bHeight)

		End If

	End Sub

	Public Sub pRoundedBox(Optional ByVal bLeft As Single = -1, _
			Optional ByVal bTop As Single = -1, _
			Optional ByVal bWidth As Single = -1, _
			Optional ByVal bHeight As Single = -1, _
			Optional ByVal Radius As Single = 10, _
			Optional ByVal ColorLine As Integer = -1, _
			Optional ByVal ColorFill As Integer = -1, _
			Optional ByVal FilledBox As Boolean = False)


		Dim sFill, sLine As Color
		Dim sHeight As Single
		Dim MyBrush As SolidBrush
		Dim Mypen As Pen
		sHeight = _Paper.Graphics.MeasureString("Morgan", _Font).Height

		'Set up specified with Line color and fill color otherwise use back/foreOffSet
		If ColorLine < 0 Then
			sLine = FontForeColor
		Else
			sLine = System.Drawing.ColorTranslator.FromOle(ColorLine)
		End If

		If ColorFill < 0 Then
			sFill = sLine
		Else
			sFill = System.Drawing.ColorTranslator.FromOle(ColorFill)
		End If

		If bLeft < Page.Left Then bLeft = Page.Left

		' Any top above the printable area, including the -1 default, falls back to the cursor y.
		' The left edge falls back to Page.Left instead.
		If bTop < Page.Top Then
			bTop = mCY
		End If

		If bWidth <= 0 Then
			bWidth = Page.Width - bLeft
		End If

		If bHeight <= 0 Then
			bHeight = sHeight
		End If

		If Not FilledBox Then
			Mypen = New Pen(sLine, _DrawWidth)
			DrawRoundedRectangle(Mypen, bLeft, bTop, bWidth, bHeight, Radius)
		End If

		'To create a new rounded rectangle, fill the desired sFill color
		'Erasing the current border (then draw a new border of desired 
		'size and color. mColorLine

		'Fill rounded rectangle, like erasing the border...
		MyBrush = New System.Drawing.SolidBrush(sFill)

		'*draw the border to the background color --- this will fill
		'*the all non-printed inner portion of the rounded rectangle
		'*with the MyBrush Background color, erase the inner border with
		'*your background
		Mypen = New Pen(MyBrush, bHeight / 2) 'Assign a real large pen size

		'Draw to fill in the current Border with the new fill color/erase current border
		Mypen.Alignment = Drawing2D.PenAlignment.Inset
		DrawRoundedRectangle(Mypen, bLeft, bTop, bWidth, bHeight, Radius)

		'Now With a new color sLine, create a new border around the fill
		Mypen = New Pen(sLine, _DrawWidth)
		DrawRoundedRectangle(Mypen, bLeft, bTop, bWidth, bHeight, Radius)


	End Sub

	''' <summary>
	''' (X, Y) is the centre, and the bounding square is 2 * Radius wide.
	''' </summary>
	Public Sub pCircleHatch(ByVal X As Single, ByVal Y As Single, _
			ByVal Radius As Single, ByVal LineColor As System.Drawing.Color, _
			ByVal FillColor As System.Drawing.Color, _
			ByVal FillType As System.Drawing.Drawing2D.HatchStyle)


		Dim brClr As System.Drawing.Drawing2D.HatchBrush = New System.Drawing.Drawing2D.HatchBrush(FillType, LineColor, FillColor)

		_Paper.Graphics.FillEllipse(brClr, New RectangleF(X - Radius, Y - Radius, 2 * Radius, 2 * Radius))
		_Paper.Graphics.DrawEllipse(New Pen(LineColor, _DrawWidth), New RectangleF(X - Radius, Y - Radius, 2 * Radius, 2 * Radius))
	End Sub

	''' <summary>
	''' Same colour rules as pBox. The cursor is not moved.
	''' </summary>
	Public Sub pCircle(ByVal X As Single, ByVal Y As Single, _
			ByVal Radius As Single, _
			Optional ByVal ColorLine As Integer = -1, _
			Optional ByVal ColorFill As Integer = -1, _
			Optional ByVal FilledCircle As Boolean = False)

		Dim sFill As Color
		Dim sLine As Color

		If ColorLine < 0 Then
			sLine = FontForeColor
		Else
			sLine = System.Drawing.ColorTranslator.FromOle(ColorLine)

		End If

		If ColorFill < 0 Then
			sFill = sLine
		Else
			sFill = System.Drawing.ColorTranslator.FromOle(ColorFill)
		End If

		If FilledCircle Then
			_Paper.Graphics.FillEllipse(New SolidBrush(sFill), _
				New RectangleF(X - Radius, Y - Radius, 2 * Radius, 2 * Radius))
			_Paper.Graphics.DrawEllipse(New Pen(sLine, _DrawWidth), _
				New RectangleF(X - Radius, Y - Radius, 2 * Radius, 2 * Radius))
		Else
			_Paper.Graphics.DrawEllipse(New Pen(sLine, _DrawWidth), _
				New RectangleF(X - Radius, Y - Radius, 2 * Radius, 2 * Radius))
		End If

	End Sub

	''' <summary>
	''' The loop stops only once x has passed RightMargin, so the last dot starts at or before it
	''' and may end past it.
	''' </summary>
	Public Sub pDots(ByVal RightMargin As Single, _
			Optional ByVal LeftMargin As Single = 0)

		If LeftMargin > 0 Then mCX = LeftMargin     ' specified left margin
		If mCX > RightMargin Then Exit Sub     ' exit if left margin past right margin
		Do      '  print a full line of dots
			pPrint(".", , True) ' print 1 dot
		Loop Until mCX > RightMargin
	End Sub

	''' <summary>
	''' The current font is swapped for 9-point regular and restored at the end. The default text
	''' carries today's date in long form.
	''' </summary>
	Public Sub pFooter(Optional ByVal FooterText As String = "")
		Dim sFont As Font
		Dim sHeight As Single
		Dim sz As SizeF
		'-----------------------------------------------------------------------------------------
		' * Developer has an option of setting a value as Page Footer for pFooter.
		' * This brings the capability of reusable code that prints a footer at the end of
		'   the printed page.
		'-----------------------------------------------------------------------------------------
		sFont = _Font

		If FooterText.Length = 0 Then   ' if no footer text passed in, use the default
			FooterText = "Printed: " & Now.ToString("dddd MMMM d, yyyy") & "  - TheGoodLife program by RalvaRix - http://www.recipes.example"
		End If

		_Font = New Font(_Font.Name, 9, FontStyle.Regular)
		sz = _Paper.Graphics.MeasureString(FooterText, _Font)
		sHeight = sz.Height

		'  print near bottom of page (allow for 3/2 line gap)
		mCY = Page.Height - (sHeight * 1.5)

		'print the line, the page number, and the date
		pLine(0, -1, 1, True) ' because this is last draw, adjust for space

		' Footer text starts 50 units from the left and stays on the line so the page number can
		' share it.
		pPrint(FooterText, 50, True)
		' Not SameLine, so the cursor moves down after the page number.
		pRightTab("Pg. " & PageNumber, 50) ' if you use Pprint here and set the same line
		' to true, the vb tab() function starts printing after the
		' end of the date, not at the preset tab location
		' keep the normal font for rest of report
		_Font = sFont   ' restore the saved font
	End Sub

	''' <summary>
	''' A zero width or height takes the other; if both are zero the image is scaled to the
	''' printable page. The cursor is not moved.
	''' </summary>
	Public Sub pPrintPicture(ByRef newPic As Image, _
			Optional ByVal LeftMargin As Single = -1, _
			Optional ByVal TopMargin As Single = -1, _
			Optional ByVal pWidth As Single = 0, _
			Optional ByVal pHeight As Single = 0, _
			Optional ByVal ScaleToFit As Boolean = False, _
			Optional ByVal MaintainRatio As Boolean = True)

		Dim sAspect As Single
		Dim sCWidth As Single
		Dim sCHeight As Single
		Dim spLeft As Single
		Dim spTop As Single

		'if no width or height, set to other if given, give up if neither...
		If pWidth = 0 Then pWidth = pHeight
		If pHeight = 0 Then pHeight = pWidth

		If pWidth = 0 And pHeight = 0 Then ScaleToFit = True

		' Height over width of the image.
		sAspect = newPic.Height / newPic.Width

		If ScaleToFit Then          ' scale to page size
			sCWidth = Page.Width            ' set to page width
			sCHeight = Page.Height      '   and page height
		Else              ' set to specified values
			sCWidth = pWidth
			sCHeight = pHeight
		End If

		If MaintainRatio Then ' maintain aspect ratio of original image
			' For example, a 400 x 400 box and an 800 x 400 image give 1 > 0.5. The height becomes
			' 200 and, with no TopMargin, the image is centred vertically.
			If sCHeight / sCWidth > sAspect Then 'fits page width, not height
				sCHeight = sAspect * sCWidth         ' adjust height
				If LeftMargin = -1 Then spLeft = Page.Left Else spLeft = LeftMargin
				If TopMargin = -1 Then spTop = (Page.Height - sCHeight) / 2 Else spTop = TopMargin
			Else              ' fits page height, not width
				' Otherwise the width shrinks to keep the ratio, and by default the image is
				' centred horizontally.
				sCWidth = sCHeight / sAspect         ' adjust width
				If LeftMargin = -1 Then spLeft = (Page.Width - sCWidth) / 2 Else spLeft = LeftMargin
				If TopMargin = -1 Then spTop = Page.Top Else spTop = TopMargin
			End If
		Else              ' don't maintain aspect ratio
			If LeftMargin = -1 Then spLeft = Page.Left Else spLeft = LeftMargin
			If TopMargin = -1 Then spTop = (Page.Height - sCHeight) / 2 Else spTop = TopMargin
		End If

		_Paper.Graphics.DrawImage(newPic, spLeft, spTop, sCWidth, sCHeight)
	End Sub

	''' <summary>
	''' True once the cursor is within 60 units of PageHeight. With a height of 1100 that is past
	''' 1040.
	''' </summary>
	Public Function pEndOfPage() As Boolean
		'-------------------------------------------------
		' Ensure that we still have room to print what
		' is planned for this section of the form.
		'Constant
		Return (Page.Height - 60) < (mCY)
	End Function

	''' <summary>
	''' Titles are remembered, so later pages can call this with no arguments to repeat them. If
	''' none was ever given, it returns at once. An empty SubTitle keeps the earlier one. The main
	''' title is 14-point bold and the subtitle 11-point regular, both in the current font name. The
	''' caller's font is restored afterwards.
	''' </summary>
	Public Sub pHeader(Optional ByVal MainTitle As String = "", _
			Optional ByVal SubTitle As String = "", _
			Optional ByVal ItalicMain As Boolean = False)
		' Provides the capability for reusable code that will
		' print a 2-line heading at the top of the Report.
		'The second line is optional by passing in zero-length
		'string. The main title is in bold.
		Dim sFont As Font ' temp Font to store current font
		Dim vBStyle As System.Drawing.FontStyle

		sFont = _Font    ' save the current font information
		vBStyle = FontStyle.Bold     ' make main title font bold

		' if no titles passed in assume this is not the first page
		If MainTitle.Length = 0 And msTitleMain.Length = 0 Then
			Exit Sub  'No sense in doing anything else here...

			' if there is a title passed in, then this is the
			' first page, save the text and print it
		End If

		mCY = Page.Top ' set to the top of the page
		mCX = Page.Left ' set to the left of the page

		' if titles passed in, save them in private module
		' variables to use for future pages.
		If MainTitle.Length > 0 Then msTitleMain = MainTitle
		If SubTitle.Length > 0 Then msTitleSub = SubTitle
		If ItalicMain Then vBStyle = vBStyle Or FontStyle.Italic

		_Font = New Font(_Font.Name, 14, vBStyle)
		pCenter(msTitleMain, , , ) ' default width and left margin
		' activate alternate font to print 2nd line
		_Font = New Font(_Font.Name, 11, FontStyle.Regular)    ' alternate font

		' 2nd line is optional OK
		If msTitleSub.Length > 0 Then pCenter(msTitleSub)
		pDoubleLine(, , 1) ' print the dual line
		' end the printing on the 1st page - always add a space

		pHalfSpace()    ' after both lines of text
		_Font = sFont    ' restore original font
	End Sub

	''' <summary>
	''' HasMorePages makes the PrintDocument raise PrintPage again. That new event must be passed to
	''' PrintPage, which also resets the cursor.
	''' </summary>
	Public Sub pNewPage()
		' do top of the page calculations here for page
		' one--we only want to print once (100pct okay)


		' --------------------------------------------------------
			  _Paper.HasMorePages = True
			  mPageNumber += 1 ' increment page counter

			  mCY = Page.Top ' set to the Page. Top
			  mCX = Page.Left 'Start printing from the Leftmost position of the page
	End Sub

	''' <summary>
	''' If PrintPage was never set, the HasMorePages access throws and the Catch puts the cursor at
	''' 0, 0. The Finally always resets the page number and colours for the next document.
	''' </summary>
	Public Sub pEndDoc()
		Try
			_Paper.HasMorePages = False  'This designates the end of the page
			mCY = Page.Top
			mCX = Page.Left
		Catch
			mCY = 0 : mCX = 0 ' Reset X and Y offsets
		Finally
			mPageNumber = 1
			_FontBackColor = Color.White
			FontForeColor = Color.Black
		End Try
	End Sub

	''' <summary>
	''' Does not touch the page, so it can run before printing starts. The cursor stays at 0, 0
	''' until PrintPage is set.
	''' </summary>
	Public Sub pStartDoc()
		'This starts the document printing by setting some basic settings
		PageNumber = 1
		mCX = 0 : mCY = 0
		_FontBackColor = Color.White
		FontForeColor = Color.Black
	End Sub
#End Region


#Region " Private Subroutines and Functions "
	''' <summary>
	''' White means "no background": nothing is drawn, so a white highlight can never be produced.
	''' Otherwise a filled box in the back colour is drawn at the cursor, 2 units shorter than the
	''' line so stacked lines do not overlap.
	''' </summary>
	Private Sub PrintBackgroundColor(ByVal txtWidth As Single, ByVal CharHeight As Single)

		If _FontBackColor = Color.White Then Exit Sub

		pBox(mCX, mCY, txtWidth, CharHeight - 2, _
				System.Drawing.ColorTranslator.ToOle(_FontBackColor), , True)

	End Sub

	''' <summary>
	''' The path runs clockwise from the top edge, with corner arcs starting at 270, 0, 90 and 180
	''' degrees.
	''' </summary>
	Private Sub DrawRoundedRectangle(ByVal DrawPen As Pen, _
				ByVal X As Single, ByVal Y As Single, _
				ByVal iWidth As Single, ByVal iHeight As Single, _
				ByVal iRadius As Single)
		Dim r As Single ' diameter of rounded corners
		Dim gp As System.Drawing.Drawing2D.GraphicsPath ' graphics path object

		gp = New System.Drawing.Drawing2D.GraphicsPath

		r = iRadius * 2 ' diameter of corner arc

		' A radius below 1 is raised to 1 so the arcs keep a non-zero size.
		If iRadius < 1 Then
			iRadius = 1 ' minimum radius of corner arcs is 1
			r = 2
		End If

		' define the path around the rectangle, starting along the top edge
		gp.AddLine(X + iRadius, Y, X + iWidth - iRadius, Y)

		gp.AddArc(X + iWidth - r, Y, r, r, 270, 90)
		gp.AddLine(X + iWidth, Y + iRadius, X + iWidth, Y + iHeight - iRadius)
		gp.AddArc(X + iWidth - r, Y + iHeight - r, r, r, 0, 90)
		gp.AddLine(X + iWidth - iRadius, Y + iHeight, X + iRadius, Y + iHeight)
		gp.AddArc(X, Y + iHeight - r, r, r, 90, 90)
		gp.AddLine(X, Y + iHeight - iRadius, X, Y + iRadius)
		gp.AddArc(X, Y, r, r, 180, 90)

		gp.CloseFigure()
		_Paper.Graphics.DrawPath(DrawPen, gp)

		'------------------------------------
		' dispose of the graphics path
		gp.Dispose()

	End Sub

	''' <summary>
	''' Removes at most one leading and one trailing double quote. A lone quote character becomes an
	''' empty string.
	''' </summary>
	Public Function GetStripQuotes(ByVal TextString As String) As String
		If TextString.StartsWith("""") Then TextString = TextString.Substring(1)
		If TextString.EndsWith("""") Then TextString = TextString.Substring(0, TextString.Length - 1)
		Return TextString
	End Function

	''' <summary>
	''' Only one branch runs. A CRLF pair becomes one space, so "a" CRLF "b" gives "a b". A CRLF at
	''' index 0 misses the first test, but the CR branch turns it into the same single space.
	''' </summary>
	Public Function GetRemoveCRLF(ByVal strTemp As String) As String
		'Remove Carriage returns and Line Feeds from a string

		If strTemp.IndexOf(Environment.NewLine) > 0 Then
			strTemp = strTemp.Replace(Environment.NewLine, " ")

		ElseIf InStr(strTemp, vbCr) > 0 Then
			strTemp = strTemp.Replace(vbCr, " ")
			If InStr(strTemp, vbLf) > 0 Then strTemp = strTemp.Replace(vbLf, "")

		ElseIf InStr(strTemp, vbLf) > 0 Then
			strTemp = strTemp.Replace(vbLf, " ")

		End If

		Return strTemp
	End Function

	''' <summary>
	''' TextString must hold at least one character. Everything is lower-cased first, then chosen
	''' letters are raised. The searches run on the lower-cased string while the edits go into the
	''' builder.
	''' </summary>
	Public Function GetFormalCase(ByVal TextString As String) As String
		Dim strTemp As StringBuilder
		Dim i As Integer = 0
		' Returns a string with the first character
		' of each word capitalized. Special cases also capitalize
		' letters following "O'", "Mc", ".", "-", "(", quotes and "/".
		' ...not bulletproof but short and sweet for names,addresses.
		TextString = TextString.Substring(0, 1).ToUpper & TextString.Substring(1).ToLower()

		strTemp = New StringBuilder(TextString)
		'Every letter following a space
		i = TextString.IndexOf(" ")
		' A marker at index 0 is skipped, because the search result must be above zero.
		If i > 0 Then
			Do
				i += 1
				If i < TextString.Length Then
					strTemp.Chars(i) = Char.ToUpper(strTemp(i))
					i = TextString.IndexOf(" ", i)
				Else  ' at the end of the name
					Exit Do
				End If
			Loop Until i < 1 Or (i + 1) > TextString.Length
		End If

		'Every letter following a . in an abbreviated surname
		i = TextString.IndexOf(".")
		If i > 0 Then
			Do
				i += 1
				If i < TextString.Length Then
					strTemp.Chars(i) = Char.ToUpper(strTemp(i))
					i = TextString.IndexOf(".", i)
				Else  ' at the end of the name
					Exit Do
				End If
			Loop Until i < 1 Or (i + 1) > TextString.Length
		End If

		'Every letter following a "Mc" in a surname
		i = TextString.IndexOf(" mc")
		' Needs a space before "mc", so "mary mcdonald" becomes "Mary McDonald", while a leading
		' "mc" only gets its first letter raised.
		If i > 0 Then
			Do
				i += 3
				If i < TextString.Length Then
					strTemp.Chars(i) = Char.ToUpper(strTemp(i))
					i += 1
					i = TextString.IndexOf(" mc", i)
				Else  ' at the end of the name
					Exit Do
				End If
			Loop Until i < 1 Or (i + 1) > TextString.Length
		End If
		'Every letter following an "O'" in an Irish surname
		i = TextString.IndexOf(" o'")
		If i > 0 Then
			Do
				' Steps from the space to the apostrophe, then raises the letter after it, so "pat
				' o'brien" becomes "Pat O'Brien".
				i += 2
				If i < TextString.Length Then
					strTemp.Chars(i) = Char.ToUpper(strTemp(i))
					i += 1
					strTemp.Chars(i) = Char.ToUpper(strTemp(i))
					i = TextString.IndexOf(" o'", i)
				Else  ' at the end of the name
					Exit Do
				End If
			Loop Until i < 1 Or (i + 1) > TextString.Length
		End If

		'Every letter following a hyphen
		i = TextString.IndexOf("-")
		' For example, "smith-jones" becomes "Smith-Jones".
		If i > 0 Then
			Do
				i += 1
				If i < TextString.Length Then
					strTemp.Chars(i) = Char.ToUpper(strTemp(i))
					i = TextString.IndexOf("-", i)
				Else  ' at the end of the name
					Exit Do
				End If
			Loop Until i < 1 Or (i + 1) > TextString.Length
		End If

		'Every letter following an opening parenthesis
		i = TextString.IndexOf("(")

		If i > 0 Then
			Do
				i += 1
				If i < TextString.Length Then
					strTemp.Chars(i) = Char.ToUpper(strTemp(i))
					i = TextString.IndexOf("(", i)

				Else  ' at the end of the name
					Exit Do
				End If
			Loop Until i < 1 Or (i + 1) > TextString.Length
		End If
		i = TextString.IndexOf("""")

		If i > 0 Then
			Do
				i += 1
				If i < TextString.Length Then
					strTemp.Chars(i) = Char.ToUpper(strTemp(i))
					i = TextString.IndexOf("""", i)
				Else  ' at the end of the name
					Exit Do
				End If
			Loop Until i < 1 Or (i + 1) > TextString.Length
		End If

		'Every letter following a ' that follows a space
		i = TextString.IndexOf(" '")

		If i > 0 Then
			Do
				i += 2
				If i < TextString.Length Then
					strTemp.Chars(i) = Char.ToUpper(strTemp(i))
					i = TextString.IndexOf(" '", i)
				Else  ' at the end of the name
					Exit Do
				End If
			Loop Until i < 1 Or (i + 2) > TextString.Length
		End If
		i = TextString.IndexOf("/")

		If i > 0 Then
			Do
				i += 1
				If i < TextString.Length Then
					strTemp.Chars(i) = Char.ToUpper(strTemp(i))
					i = TextString.IndexOf("/", i)
				Else  ' at the end of the name
					Exit Do
				End If
			Loop Until i < 1 Or (i + 1) > TextString.Length
		End If

		'Return the final value or the result that you see is garbage...
		Return strTemp.ToString

	End Function
#End Region

End Class
