' Parses a small HTML subset into paragraphs of words, then lays those words out left to right
' into a rectangle on a Graphics, wrapping lines and drawing bullets and text in Arial sized in
' millimeters. The tags handled are inline I, U, B and S, BR, LI, nested UL with bullet type and
' margins, and DIV with font size, weight, style and alignment. aafPaintHTML parses again only
' when its input differs from the last parsed text, then calls fPaint. fPaint measures each word,
' wraps at the right edge and stops at the bottom edge, saving the paragraph and word where it
' stopped so that a later call with blnPoczatek False continues from there. fComputeVerticalOffset
' and fComputeHorizontalOffset repeat the same measuring to find the free space used for centre
' and far alignment.
Imports System.Drawing.Text
Imports System.Text.RegularExpressions
Class clsHtml
	''' <summary>
	''' Filled by fPaint: Width is the widest line's summed word widths, and Height is the Y
	''' position after the last laid-out paragraph, so it includes the area's top offset.
	''' </summary>
	Public sizTresc As SizeF
	''' <summary>
	''' Holds the paragraphs of the last parsed document. fParseHTML clears and refills it, and
	''' fPaint and the offset functions read it, so a parse must come before any paint.
	''' </summary>
	Dim DokumentWydruk As New clsDokumentWydruk
	''' <summary>
	''' Together with _mintLastWyraz, the paragraph and word index where fPaint ran out of room. The
	''' next fPaint with blnPoczatek False resumes there, and blnPoczatek True resets both to 0.
	''' </summary>
	Dim _mintLastAkapit As Int32
	Dim _mintLastWyraz As Int32
	''' <summary>
	''' The last text parsed through aafPaintHTML or aafComputeSize; aafPaintHTML skips parsing when
	''' the new text equals it.
	''' </summary>
	Dim _mstrHTML As String
	''' <summary>
	''' Fill for disc and square bullets; PointPen outlines circle bullets.
	''' </summary>
	Dim PointBrush As SolidBrush
	Dim PointPen As Pen

	''' <summary>
	''' Starting inline style and font size for each parse.
	''' </summary>
	Dim _fntStyle As FontStyle
	Dim _fntSize As Single

#Region " Private classes "
	''' <summary>
	''' Nested model: the document holds paragraphs (clsAkapity), each paragraph holds words
	''' (clsWyrazy), and each word carries its own text, brush and inline style.
	''' </summary>
	Private Class clsDokumentWydruk
		Friend Class clsAkapity
			Inherits CollectionBase

			''' <summary>
			''' One paragraph: its words plus paragraph-wide alignment, base font style and size,
			''' bullet type, list nesting level and list margins.
			''' </summary>
			Friend Class clsAkapit

				Friend Wyrazy As New clsWyrazy
				Friend HorizontalAlign As enuAlignment = enuAlignment.DoLewejGornej
				Friend VerticalAlign As enuAlignment = enuAlignment.DoLewejGornej
				Friend fntStyle As FontStyle = FontStyle.Regular
				Friend fntSize As Single = 10.0F
				''' <summary>
				''' BRAK means no bullet: fPaint draws no mark and adds no list indent for such
				''' paragraphs.
				''' </summary>
				Friend Wypunktowanie As enuPointType = enuPointType.BRAK
				Friend WypunktowaniePoziom As Integer = 0
				Friend MarginTop As Single = 0.0F
				Friend MarginLeft As Single = 0.0F

				''' <summary>
				''' Keeps a reference to the given word collection rather than copying it.
				''' </summary>
				Friend Sub New(ByVal cWyrazy As clsWyrazy, _
															ByVal HAlign As enuAlignment, _
															ByVal VAlign As enuAlignment, _
															ByVal fs As FontStyle, _
															ByVal sngRozmiar As Single)

					Wyrazy = cWyrazy
					HorizontalAlign = HAlign
					VerticalAlign = VAlign
					fntStyle = fs
					fntSize = sngRozmiar

				End Sub

				Friend Sub New()
				End Sub

				''' <summary>
				''' Copies every field into a new paragraph, with the word list copied through
				''' clsWyrazy.Clone, so adding or removing words on the copy leaves the source list
				''' as it is. Any failure is rethrown with the same message, wrapping the original.
				''' </summary>
				Friend Function Clone() As clsAkapit
					Clone = New clsAkapit
					Try
						Dim k As New clsAkapit
						k.Wyrazy = Wyrazy.Clone
						k.HorizontalAlign = HorizontalAlign
						k.VerticalAlign = VerticalAlign
						k.fntSize = fntSize
						k.fntStyle = fntStyle
						k.Wypunktowanie = Wypunktowanie
						k.WypunktowaniePoziom = WypunktowaniePoziom
						k.MarginTop = MarginTop
						k.MarginLeft = MarginLeft
						Clone = k
					Catch ex As Exception
						Throw New Exception(ex.Message, ex)
					End Try
				End Function


			End Class

			Friend Sub Add(ByVal Akapit As clsAkapit)
				Try
					List.Add(Akapit)
				Catch ex As Exception
					Throw New Exception(ex.Message, ex)
				End Try
			End Sub

			Default Friend Property Item(ByVal Index As Integer) As clsAkapit
				Get
					Item = CType(List(Index), clsAkapit)
				End Get
				Set(ByVal Value As clsAkapit)
					List(Index) = Value
				End Set
			End Property

			Friend Class clsWyrazy
				Inherits CollectionBase

				''' <summary>
				''' Tekst usually includes the separator that ended it, e.g. "ab " for "ab cd", so
				''' fPaint can measure and draw words back to back without adding gaps.
				''' </summary>
				Friend Class clsWyraz

					Friend Tekst As String = ""
					Friend Brush As Brush = Nothing
					Friend fntStyle As FontStyle = FontStyle.Regular

				End Class

				Friend Sub Add(ByVal Wyraz As clsWyraz)
					Try
						List.Add(Wyraz)
					Catch ex As Exception
						Throw New Exception(ex.Message, ex)
					End Try
				End Sub

				Default Friend Property Item(ByVal Index As Integer) As clsWyraz
					Get
						Item = CType(List(Index), clsWyraz)
					End Get
					Set(ByVal Value As clsWyraz)
						List(Index) = Value
					End Set
				End Property

				''' <summary>
				''' Shallow at word level: the new collection holds the same clsWyraz instances, so
				''' changing a word's Tekst or Brush shows in both copies.
				''' </summary>
				Friend Function Clone() As clsWyrazy
					Clone = New clsWyrazy
					Dim cl As clsWyrazy
					Dim i As Integer
					Try
						cl = New clsWyrazy
						i = 0
						For i = 0 To List.Count - 1
							cl.Add(CType(List(i), clsWyraz))
						Next
						Clone = cl
					Catch ex As Exception
						Throw New Exception(ex.Message, ex)
					End Try
				End Function
			End Class

		End Class

		Friend Enum enuPointType
			BRAK = 0
			DISC = 1
			SQUARE = 2
			CIRCLE = 3
		End Enum

		Public Sub New()
		End Sub

		Friend Akapity As New clsAkapity

	End Class
#End Region

	''' <summary>
	''' Values 0, 1 and 2 match StringAlignment Near, Center and Far, which fPaint relies on when it
	''' converts a paragraph's alignment with CType. Domyslne is an alias of the first value.
	''' </summary>
	Friend Enum enuAlignment
		DoLewejGornej = 0
		DoSrodka = 1
		DoPrawejDolnej = 2
		Domyslne = DoLewejGornej
	End Enum

	''' <summary>
	''' Start holds before any text or tag, Tag holds while inside angle brackets, and Tresc holds
	''' after a tag closes or once text begins.
	''' </summary>
	Private Enum enuParserStan
		Start = 0
		Tag = 1
		Tresc = 2
	End Enum

#Region " HTML Paint parser"
	''' <summary>
	''' Drawing entry point. blnDrukuj False measures without drawing. blnPoczatek True starts from
	''' the first paragraph, and False continues where the previous call stopped. Returns True when
	''' all remaining content fit.
	''' </summary>
	Friend Function aafPaintHTML(ByVal strDokumentHTML As String, _
														ByRef g As Graphics, _
														ByVal Obszar As RectangleF, _
														ByVal HAlign As StringAlignment, _
														ByVal VAlign As StringAlignment, _
														ByVal blnDrukuj As Boolean, _
														ByVal blnPoczatek As Boolean) As Boolean
		Dim blnRetVal As Boolean = False

		' Repeated paints of the same text reuse DokumentWydruk, which keeps the saved resume
		' position valid across pages.
		If strDokumentHTML <> _mstrHTML Then

			fParseHTML(strDokumentHTML)
			_mstrHTML = strDokumentHTML

		End If

		blnRetVal = fPaint(g, Obszar, HAlign, VAlign, blnDrukuj, blnPoczatek)

		Return blnRetVal

	End Function
#End Region

#Region " HTML parser "
	''' <summary>
	''' Single pass, one character at a time. Text characters gather in strBuffer. A space,
	''' backslash or slash in content ends a word and stays on it. A '&gt;' ends a tag, whose name
	''' and attributes change the inline style, the current paragraph or the list state. Paragraphs
	''' are cloned into DokumentWydruk when a BR, LI, UL or the end of the input closes them, and a
	''' cleanup pass then trims them.
	''' </summary>
	Private Function fParseHTML(ByVal strDokumentHTML As String) As Boolean
		Dim blnRetVal As Boolean = False

		Try

			Dim enuStan As enuParserStan = enuParserStan.Start
			Dim blnZamknietyTag As Boolean = False
			Dim strBuffer As String = ""
			Dim strLetter As String = ""
			Dim kolor As Brush = Brushes.Black
			' Only inline tags read fsStyl. A paragraph's own size starts at 10 until a div
			' sets it, and later paragraphs copy sngFontSize.
			Dim sngFontSize As Single = _fntSize
			Dim fsStyl As FontStyle = _fntStyle
			' The paragraph being filled; each close stores a clone, and later content goes into a
			' fresh paragraph.
			Dim Akapit As New clsDokumentWydruk.clsAkapity.clsAkapit
			Dim Akapity As New clsDokumentWydruk.clsAkapity
			Dim PointType As clsDokumentWydruk.enuPointType = clsDokumentWydruk.enuPointType.BRAK
			Dim intPointPoziom As Integer = 0
			Dim sngMarginTop As Single = 0.0F
			Dim sngMarginLeft As Single = 0.0F
			' Holds the bullet types of the enclosing lists while UL tags are nested.
			Dim stkPoinType As New Stack
			Dim iAlignment As enuAlignment = enuAlignment.DoLewejGornej

			DokumentWydruk.Akapity.Clear()

			If Not IsNothing(strDokumentHTML) Then
				' Line breaks and tabs become spaces, and runs of spaces collapse to one. So "a",
				' CR, LF, two spaces, "b" becomes "a b", which yields the words "a " and "b".
				strDokumentHTML = strDokumentHTML.Replace(Chr(13), " ").Replace(Chr(10), " ").Replace(vbCrLf, " ").Replace(Chr(9), " ")
				strDokumentHTML = Regex.Replace(strDokumentHTML, " {2,}", " ")
				Do Until strDokumentHTML.Length = 0

					strLetter = strDokumentHTML.Substring(0, 1)
					strDokumentHTML = strDokumentHTML.Substring(1)

					Select Case strLetter

						Case "<"
							' Text right before a tag becomes a word with no trailing separator,
							' and the buffer is then reused to collect the tag.
							If enuStan = enuParserStan.Tresc AndAlso strBuffer.Length > 0 Then
								fAddWyraz(Akapit, strBuffer, kolor, fsStyl)
							End If
							strBuffer = ""
							enuStan = enuParserStan.Tag

						Case ">"

							blnZamknietyTag = False

							' A slash anywhere marks the tag as closing and is removed, so "/b"
							' closes bold and "br/" acts as BR, which ignores the flag.
							If strBuffer.IndexOf("/") <> -1 Then
								blnZamknietyTag = True
								strBuffer = strBuffer.Replace("/", "")
							End If

							Dim tag As String = strBuffer.Trim
							' The tag name is the text before the first space; strBuffer keeps the
							' rest as attribute text for the regex checks below.
							Dim indexOfFirstSpace As Integer = tag.IndexOf(" ")
							If indexOfFirstSpace <> -1 Then
								tag = tag.Substring(0, indexOfFirstSpace).Trim
								strBuffer = strBuffer.Substring(indexOfFirstSpace + 1)
							End If

							Select Case tag.ToUpper

								Case "I"
									' Inline styles are bit flags. Starting from Regular, <b>
									' gives Bold, a following <i> gives Bold|Italic, and </b> then
									' leaves Italic. Words added later take fsStyl.
									fsStyl = CType(IIf(blnZamknietyTag, fsStyl And Not FontStyle.Italic, fsStyl Or FontStyle.Italic), FontStyle)

								Case "U"
									fsStyl = CType(IIf(blnZamknietyTag, fsStyl And Not FontStyle.Underline, fsStyl Or FontStyle.Underline), FontStyle)

								Case "B"
									fsStyl = CType(IIf(blnZamknietyTag, fsStyl And Not FontStyle.Bold, fsStyl Or FontStyle.Bold), FontStyle)

								Case "S"
									fsStyl = CType(IIf(blnZamknietyTag, fsStyl And Not FontStyle.Strikeout, fsStyl Or FontStyle.Strikeout), FontStyle)
								Case "BR"
									' Stores a copy of the current paragraph and starts a new one
									' that keeps the current bullet type, list level and font
									' size. Alignment, margins and paragraph style go back to
									' their defaults.
									DokumentWydruk.Akapity.Add(Akapit.Clone)
									Akapit = Nothing
									Akapit = New clsDokumentWydruk.clsAkapity.clsAkapit
									Akapit.Wypunktowanie = PointType
									Akapit.WypunktowaniePoziom = intPointPoziom
									Akapit.fntSize = sngFontSize
								Case "LI"
									' The paragraph is split when it holds any word other
									' than the single space word left after a tag. A paragraph
									' holding just that word is reused for this item.
									If Akapit.Wyrazy.Count > 1 OrElse (Akapit.Wyrazy.Count = 1 AndAlso Akapit.Wyrazy(0).Tekst <> " ") Then
										' Unlike BR, the new item paragraph also carries the list
										' margins.
										DokumentWydruk.Akapity.Add(Akapit.Clone)
										Akapit = Nothing
										Akapit = New clsDokumentWydruk.clsAkapity.clsAkapit
										Akapit.Wypunktowanie = PointType
										Akapit.WypunktowaniePoziom = intPointPoziom
										Akapit.MarginLeft = sngMarginLeft
										Akapit.MarginTop = sngMarginTop
										Akapit.fntSize = sngFontSize
									End If
								Case "UL"
									' An opening UL first closes a paragraph that already has
									' words, so the list starts in its own paragraph.
									If Not blnZamknietyTag AndAlso Akapit.Wyrazy.Count > 0 Then
										DokumentWydruk.Akapity.Add(Akapit.Clone)
										Akapit = Nothing
										Akapit = New clsDokumentWydruk.clsAkapity.clsAkapit
									End If
									' A closing UL goes up one level. At level 0 bullets stop;
									' otherwise the outer list's type comes back from the stack.
									' Example: a disc UL holding a square UL returns to disc when
									' the inner one closes.
									If blnZamknietyTag Then
										intPointPoziom = intPointPoziom - 1
										If intPointPoziom = 0 Then
											PointType = clsDokumentWydruk.enuPointType.BRAK
										ElseIf stkPoinType.Count > 0 Then
											PointType = CType(stkPoinType.Pop, clsDokumentWydruk.enuPointType)
										End If
									Else
										' Only an active list's type is pushed, so the stack holds
										' just the types of enclosing lists.
										If PointType <> clsDokumentWydruk.enuPointType.BRAK Then
											stkPoinType.Push(PointType)
										End If
										' Quotes around the value are optional: type=square,
										' type='square' and type="square" all match. Any other
										' type, or none, gives a disc.
										Dim SquarePattern As String = "type=('|"")?square('|"")?"
										Dim CirclePattern As String = "type=('|"")?circle('|"")?"
										Dim MarginTopPattern As String = "margin-top: *[0-9]{1,3}"
										Dim MarginLeftPattern As String = "margin-left: *[0-9]{1,3}"
										If System.Text.RegularExpressions.Regex.Match(strBuffer, SquarePattern, RegexOptions.IgnoreCase).Success Then
											PointType = clsDokumentWydruk.enuPointType.SQUARE
										ElseIf System.Text.RegularExpressions.Regex.Match(strBuffer, CirclePattern, RegexOptions.IgnoreCase).Success Then
											PointType = clsDokumentWydruk.enuPointType.CIRCLE
										Else
											PointType = clsDokumentWydruk.enuPointType.DISC
										End If
										Dim RegularMatchTopPattern As Match = Regex.Match(strBuffer, MarginTopPattern, RegexOptions.IgnoreCase)
										If RegularMatchTopPattern.Success Then
											' Takes up to three digits, so "margin-top: 12px"
											' gives 12. The margins stay in sngMarginTop and
											' sngMarginLeft for later items until another opening
											' UL sets them.
											Single.TryParse(Regex.Match(RegularMatchTopPattern.Value, "[0-9]{1,3}").Value, sngMarginTop)
										End If
										Dim RegularMatchLeftPattern As Match = Regex.Match(strBuffer, MarginLeftPattern, RegexOptions.IgnoreCase)
										If RegularMatchLeftPattern.Success Then
											Single.TryParse(Regex.Match(RegularMatchLeftPattern.Value, "[0-9]{1,3}").Value, sngMarginLeft)
										End If
										intPointPoziom = intPointPoziom + 1
									End If
									' Applies the updated list state to the current paragraph,
									' whether it was just started or reused, for opening and
									' closing tags alike.
									Akapit.Wypunktowanie = PointType
									Akapit.WypunktowaniePoziom = intPointPoziom
									Akapit.MarginLeft = sngMarginLeft
									Akapit.MarginTop = sngMarginTop
									Akapit.fntSize = sngFontSize
								Case "DIV"
									'szuka: treści font-size: wielkosc
									'zamienia fontsize - mm
									'zamienia jesli jest: bold   - pogrubienie
									'                  italic    - pochylenie
									'                  align     - wyrównanie
									'ustala wielkosc czcionki
									'<p style="font-weight:bold; font-style:italic; font-size:16pt">Tekst</p>

									'### USTAWIAM KZTAŁT PODSTAWOWEJ CZCIONKI ###
									'patterns
									'Wyszukaj atrybut font-size i wielkość
									Dim patternFontSize As String = "font-size: *[0-9]{1,2}[A-Za-z]{0,2}"
									Dim FontSizeMatchVal As Match = Nothing
									' Takes the first one or two digits of the font-size match, so
									' "font-size:16pt" gives 16.
									Dim patternSize As String = "[0-9]{1,2}"
									Dim FontSizeMatchSizeVal As Match = Nothing
									Dim patternBold As String = "font-weight: *bold"
									Dim patternItalic As String = "font-style: *italic"
									Dim patternUnderline As String = "font-style: *underline"
									' Matches align=center, align:right and similar forms in any
									' letter case; only center and right are recognised.
									Dim patternHAlign As String = "align *(=|:){1} *(center|right)"
									'określ rozmiar kroju
									FontSizeMatchVal = Regex.Match(strBuffer, patternFontSize, RegexOptions.IgnoreCase)
									If FontSizeMatchVal.Success Then
										FontSizeMatchSizeVal = Regex.Match(FontSizeMatchVal.Value, patternSize, RegexOptions.IgnoreCase)
										If FontSizeMatchSizeVal.Success Then
											Single.TryParse(FontSizeMatchSizeVal.Value, sngFontSize)
											' The size stays in sngFontSize, so paragraphs later
											' started by BR, LI or UL inherit it. A closing div
											' changes nothing, since it carries no attributes.
											Akapit.fntSize = sngFontSize
										End If
									End If

									'Czy bold
									If Regex.Match(strBuffer, patternBold, RegexOptions.IgnoreCase).Success Then
										' Weight and style from a div go into the paragraph's base
										' style, not into fsStyl, and are only ever added here,
										' never cleared.
										Akapit.fntStyle = Akapit.fntStyle Or FontStyle.Bold
									End If
									'Czy italic
									If Regex.Match(strBuffer, patternItalic, RegexOptions.IgnoreCase).Success Then
										Akapit.fntStyle = Akapit.fntStyle Or FontStyle.Italic
									End If
									'Czy underline
									If Regex.Match(strBuffer, patternUnderline, RegexOptions.IgnoreCase).Success Then
										Akapit.fntStyle = Akapit.fntStyle Or FontStyle.Underline
									End If
									'Ustawienie wyrównania HPos 
									iAlignment = enuAlignment.DoLewejGornej
									Dim regularMatchHPos As Match = Regex.Match(strBuffer, patternHAlign, RegexOptions.IgnoreCase)
									If regularMatchHPos.Success Then
										If regularMatchHPos.Value.ToLower.IndexOf("right") <> -1 Then
											iAlignment = enuAlignment.DoPrawejDolnej
										ElseIf regularMatchHPos.Value.ToLower.IndexOf("center") <> 0 Then
											iAlignment = enuAlignment.DoSrodka
										End If
									End If
									If Not blnZamknietyTag Then
										Akapit.HorizontalAlign = iAlignment
									End If
							End Select
							' After any tag the parser is in content mode with an empty buffer, so
							' a space right after a tag produces a word that is just " ". The LI
							' check and the cleanup pass below depend on this.
							strBuffer = ""
							enuStan = enuParserStan.Tresc

						Case "\", " "

							' The separator stays on the word. In the Start state a leading space
							' or backslash is dropped.
							If enuStan = enuParserStan.Tresc Then
								fAddWyraz(Akapit, strBuffer & strLetter, kolor, fsStyl)
								strBuffer = ""
							End If
							' Inside a tag, spaces are kept so the attribute text keeps its shape
							' for the regexes.
							If enuStan = enuParserStan.Tag Then
								strBuffer &= strLetter
							End If

						Case "/"

							Select Case enuStan
								Case enuParserStan.Tag
									strBuffer &= strLetter

								Case enuParserStan.Tresc

									' A slash ends a content word and stays on it, so "a/b" gives
									' "a/" and "b". A slash with an empty buffer becomes a word on
									' its own.
									If strBuffer.Length > 0 Then
										fAddWyraz(Akapit, strBuffer & strLetter, kolor, fsStyl)
										strBuffer = ""
									Else
										fAddWyraz(Akapit, strLetter, kolor, fsStyl)
									End If

								Case Else
							End Select

						Case Else
							If enuStan = enuParserStan.Start Then
								enuStan = enuParserStan.Tresc
							End If
							strBuffer &= strLetter


					End Select

				Loop

				' Trailing text with no separator after it still becomes the last word.
				If enuStan = enuParserStan.Tresc AndAlso strBuffer.Length > 0 Then
					fAddWyraz(Akapit, strBuffer, kolor, fsStyl)
				End If

				' The final paragraph is kept only if it has words, so an empty paragraph left
				' after a closing BR is dropped.
				If Akapit.Wyrazy.Count > 0 Then
					DokumentWydruk.Akapity.Add(Akapit.Clone)
				End If
			End If

			' Leading " " words are removed from each stored paragraph, and a bulleted paragraph
			' left empty is deleted, so no bullet is drawn for it. Empty paragraphs without
			' bullets stay and paint as blank lines. After a removal the index steps back, so the
			' paragraph that shifts into the freed slot is not skipped.
			Dim iAkapit As Int32 = 0
			Do While iAkapit < DokumentWydruk.Akapity.Count
				Akapit = DokumentWydruk.Akapity(iAkapit)
				While Akapit.Wyrazy.Count > 0 AndAlso Akapit.Wyrazy(0).Tekst = " "
					Akapit.Wyrazy.RemoveAt(0)
				End While
				If Akapit.Wyrazy.Count = 0 AndAlso Akapit.Wypunktowanie <> clsDokumentWydruk.enuPointType.BRAK Then
					DokumentWydruk.Akapity.RemoveAt(iAkapit)
					iAkapit = iAkapit - 1
				End If
				iAkapit = iAkapit + 1
			Loop

			blnRetVal = True

		Catch ex As Exception
			Throw New Exception(ex.Message, ex)
		End Try

		Return blnRetVal

	End Function
#End Region

#Region " Paint "
	''' <summary>
	''' Lays out paragraphs from the saved position. Each word is measured, placed after the
	''' previous one and wrapped to the next line at the right edge. The run stops at the first word
	''' whose bottom passes Obszar.Bottom, and that paragraph and word are saved. Bullets and text
	''' are drawn only when blnDrukuj is True.
	''' </summary>
	Private Function fPaint(ByRef g As Graphics, _
													ByVal Obszar As RectangleF, _
													ByVal HAlign As StringAlignment, _
													ByVal VAlign As StringAlignment, _
													ByVal blnDrukuj As Boolean, _
													ByVal blnPoczatek As Boolean) As Boolean

		Dim blnRetVal As Boolean = True

		Try

			Dim strWyraz As String = ""
			Dim sngVOffset As Single = 0.0F
			Dim i As Int32 = 0
			Dim j As Int32 = 0
			Dim WyrazSize As New SizeF(0.0F, 0.0F)
			Dim PrevWyraz As New SizeF(0.0F, 0.0F)
			Dim ObszarDruk As New SizeF(Obszar.Width, Obszar.Height)
			Dim WyrazLineLength As New SizeF(0.0F, 0.0F)
			Dim sngPointSpace As Single = 0.0F
			Dim sngNextAkapitPositionX As Single = Obszar.X
			Dim sngNextAkapitPositionY As Single = Obszar.Y
			Dim sngHAlignOffset As Single = 0.0F
			Dim sngPointOffsetX As Single = 0.0F
			Dim sngPointOffsetY As Single = 0.0F
			Dim sngEllipseWidth As Single = 0.0F
			Dim sngIncY As Single = 0.0F
			Dim blnKoniecObszaru As Boolean = False
			Dim fntWyraz As Font = Nothing
			' HAlign is overwritten per paragraph, so the caller's alignment is kept here for
			' paragraphs that use the default.
			Dim HAlignObszar As StringAlignment = HAlign

			sizTresc.Width = 0
			sizTresc.Height = 0

			If blnPoczatek Then
				_mintLastAkapit = 0
				_mintLastWyraz = 0
			End If

			g.ResetClip()

			'Ustalam offset pionowy
			If VAlign <> StringAlignment.Near Then

				' Measures only from the resume position, so on a continued page the offset
				' reflects what is left to draw. The free height is used as is for Far and halved
				' for Center.
				sngVOffset = fComputeVerticalOffset(g, DokumentWydruk.Akapity, _mintLastAkapit, _mintLastWyraz, ObszarDruk)

				If VAlign = StringAlignment.Center Then
					sngVOffset /= 2
				End If

			End If

			For i = _mintLastAkapit To DokumentWydruk.Akapity.Count - 1

				With DokumentWydruk.Akapity(i)

					' Bullet geometry scales with the paragraph size: size 10 gives a bullet 6.5
					' wide, placed 13 left of the text and 2 down. In millimeter page units, size
					' 12 gives a bullet 1.3 wide, 4 to the left and 1.2 down.
					sngPointSpace = CSng(.fntSize * 1.3)
					sngPointOffsetX = CSng(.fntSize * 0.2)
					sngEllipseWidth = CSng(.fntSize * 0.65)
					If g.PageUnit = GraphicsUnit.Millimeter Then
						sngEllipseWidth = sngEllipseWidth / 6
						sngPointSpace = .fntSize / 3
						sngPointOffsetX = .fntSize / 10
					End If
					' The font size in millimeters is the paragraph size divided by 3, so 12 gives
					' 4 mm Arial. The font is rebuilt only when its style or size differs from the
					' paragraph's.
					If IsNothing(fntWyraz) OrElse (fntWyraz.Style <> .fntStyle OrElse fntWyraz.Size <> .fntSize / 3) Then
						If Not IsNothing(fntWyraz) Then fntWyraz.Dispose()
						fntWyraz = Nothing
						fntWyraz = New Font("Arial", .fntSize / 3, .fntStyle, GraphicsUnit.Millimeter)
					End If
					sngPointOffsetY = 0
					If .Wypunktowanie <> clsDokumentWydruk.enuPointType.BRAK Then
						' The list indent is the level times the bullet spacing plus the left
						' margin: level 2, size 10 and margin 5 in non-millimeter units give 31. X
						' is reset at the paragraph's end, so the indent does not build up across
						' paragraphs.
						sngPointOffsetY = sngPointSpace * .WypunktowaniePoziom + .MarginLeft
						sngIncY = .MarginTop
						sngNextAkapitPositionX += sngPointOffsetY
						sngNextAkapitPositionY += sngIncY
					End If

					If .HorizontalAlign <> enuAlignment.DoLewejGornej Then
						' Relies on enuAlignment and StringAlignment sharing the values 0 to 2.
						HAlign = CType(.HorizontalAlign, StringAlignment)
					Else
						HAlign = HAlignObszar
					End If

					If HAlign <> StringAlignment.Near Then
						' For Far, the usable width shrinks by the list indent, because X already
						' includes that indent. The free space is halved for Center.
						sngHAlignOffset = fComputeHorizontalOffset(g, DokumentWydruk.Akapity(i), _mintLastWyraz, IIf(HAlign <> StringAlignment.Far, ObszarDruk, New SizeF(ObszarDruk.Width - sngPointOffsetY, ObszarDruk.Height)))
						If HAlign = StringAlignment.Center Then
							sngHAlignOffset /= 2
						End If
						sngNextAkapitPositionX = sngNextAkapitPositionX + sngHAlignOffset
					End If
					' The bullet is drawn to the left of where the text starts, and only when it
					' fits above the area's bottom.
					If (sngNextAkapitPositionY + sngEllipseWidth) < (Obszar.Y + Obszar.Height) Then


						Select Case .Wypunktowanie
							Case clsDokumentWydruk.enuPointType.DISC
								If blnDrukuj Then
									g.FillEllipse(PointBrush, New RectangleF(sngNextAkapitPositionX - sngPointSpace, sngNextAkapitPositionY + sngPointOffsetX, sngEllipseWidth, sngEllipseWidth))
								End If
							Case clsDokumentWydruk.enuPointType.SQUARE
								If blnDrukuj Then
									g.FillRectangle(PointBrush, New RectangleF(sngNextAkapitPositionX - sngPointSpace, sngNextAkapitPositionY + sngPointOffsetX, sngEllipseWidth, sngEllipseWidth))
								End If
							Case clsDokumentWydruk.enuPointType.CIRCLE
								If blnDrukuj Then
									g.DrawEllipse(PointPen, New RectangleF(sngNextAkapitPositionX - sngPointSpace, sngNextAkapitPositionY + sngPointOffsetX, sngEllipseWidth, sngEllipseWidth))
								End If
						End Select
					End If
					For j = _mintLastWyraz To DokumentWydruk.Akapity(i).Wyrazy.Count - 1

						strWyraz = DokumentWydruk.Akapity(i).Wyrazy(j).Tekst
						' The font becomes the paragraph style plus the word style whenever the
						' current font or the word carries a style bit the paragraph lacks. A bold
						' word in a regular paragraph gets Bold, and the next plain word goes back
						' to Regular.
						If CType(fntWyraz.Style Or CType(.Wyrazy(j).fntStyle, Integer), Integer) > .fntStyle Then
							fntWyraz.Dispose()
							fntWyraz = Nothing
							fntWyraz = New Font("Arial", .fntSize / 3, .fntStyle Or .Wyrazy(j).fntStyle, GraphicsUnit.Millimeter)
						End If
						'Obliczam prostokąt pamiętając o poprzednim
						PrevWyraz = WyrazSize

						WyrazSize = clsGraphics.DrawString(clsGraphics.enuDrawStringTryb.Measure, _
																							g, strWyraz, Obszar, _
																							StringAlignment.Near, StringAlignment.Near, True, _
																							fntWyraz, .Wyrazy(j).Brush)


						'zwiekszenie powierzchni zajmowanej przez teskt
						WyrazLineLength.Width = WyrazLineLength.Width + WyrazSize.Width
						' Wrap: X returns to the left edge plus the list indent, Y moves down by
						' the previous word's height, and the line width count restarts with this
						' word.
						If sngNextAkapitPositionX + WyrazSize.Width > Obszar.Right Then
							sngNextAkapitPositionX = Obszar.Left + sngPointOffsetY
							sngNextAkapitPositionY += PrevWyraz.Height
							WyrazLineLength.Width = WyrazSize.Width

							If HAlign <> StringAlignment.Near Then
								' The alignment offset is recomputed for the new line, starting
								' from the word that wrapped.
								sngHAlignOffset = fComputeHorizontalOffset(g, DokumentWydruk.Akapity(i), j, IIf(HAlign <> StringAlignment.Far, ObszarDruk, New SizeF(ObszarDruk.Width - sngPointOffsetY, ObszarDruk.Height)))
								If HAlign = StringAlignment.Center Then
									sngHAlignOffset /= 2
								End If
								sngNextAkapitPositionX = sngNextAkapitPositionX + sngHAlignOffset
							End If
						End If
						' The word does not fit vertically. Its position is saved so the next call
						' starts with this same word, and the outer loop stops too.
						If sngNextAkapitPositionY + WyrazSize.Height > Obszar.Bottom Then

							_mintLastAkapit = i
							_mintLastWyraz = j
							blnKoniecObszaru = True
							Exit For

						Else

							' Only a word whose right edge stays inside Obszar is drawn and
							' advances X. The vertical offset is added only when drawing, so
							' wrapping and the bottom check ignore it.
							If Not blnKoniecObszaru AndAlso (sngNextAkapitPositionX + WyrazSize.Width <= Obszar.Right AndAlso sngNextAkapitPositionY <= Obszar.Bottom) Then

								If blnDrukuj Then
									clsGraphics.DrawString(clsGraphics.enuDrawStringTryb.Draw, _
																					g, strWyraz, _
																					New RectangleF(sngNextAkapitPositionX, sngNextAkapitPositionY + sngVOffset, WyrazSize.Width + 5, WyrazSize.Height), _
																					StringAlignment.Near, StringAlignment.Center, False, _
																						fntWyraz, .Wyrazy(j).Brush)
								End If

								sngNextAkapitPositionX = sngNextAkapitPositionX + WyrazSize.Width

								If WyrazLineLength.Width > sizTresc.Width Then
									sizTresc.Width = WyrazLineLength.Width
								End If

							End If

						End If

					Next
					' The next paragraph starts on a new line, below by the last word's height. An
					' empty paragraph therefore advances by the previous word's height, which
					' gives a blank line.
					sngNextAkapitPositionX = Obszar.Left
					sngNextAkapitPositionY = sngNextAkapitPositionY + WyrazSize.Height
					WyrazLineLength = New SizeF(0.0F, 0.0F)

					If blnKoniecObszaru Then
						Exit For
					End If
					' Only the first paragraph of a continued run starts part way through; every
					' later paragraph starts at word 0.
					_mintLastWyraz = 0
					' Discarding the font makes the next paragraph rebuild it for its own size and
					' style.
					fntWyraz.Dispose()
					fntWyraz = Nothing

				End With

			Next

			If Not IsNothing(fntWyraz) Then fntWyraz.Dispose()
			' Height is an absolute Y, so for an Obszar starting at Y 0, as in aafComputeSize, it
			' equals the content height.
			sizTresc.Height = sngNextAkapitPositionY
			' False tells the caller that content remains, and a further call with blnPoczatek
			' False will continue it.
			blnRetVal = Not blnKoniecObszaru

		Catch ex As Exception
			Throw New Exception(ex.Message, ex)
		End Try
		Return blnRetVal
	End Function

	''' <summary>
	''' Runs the same wrap rule as fPaint without drawing, from the given paragraph and word. It
	''' returns the unused height: the area height minus the laid-out height, never below 0.
	''' Example: an area 100 high holding content 60 high gives 40, which fPaint halves to 20 for
	''' centring.
	''' </summary>
	Private Function fComputeVerticalOffset(ByVal g As Graphics, ByVal Akapity As clsDokumentWydruk.clsAkapity, ByVal AkapitIndex As Int32, ByVal WyrazIndex As Int32, ByVal ObszarDruk As SizeF) As Single

		Dim Wyraz As String
		Dim sngRetVal As Single = 0.0F
		Dim WyrazRozmiar As SizeF
		Dim sngLineSize As New SizeF(0.0F, 0.0F)
		Dim blnKoniecObszaru As Boolean
		Dim sngVPosition As Single = 0.0F
		Dim sngHPosition As Single = 0.0F
		Dim fntWyraz As Font = Nothing
		Dim ObszarRysowania As New RectangleF(0.0F, 0.0F, ObszarDruk.Width, ObszarDruk.Height)

		Dim RysowaneBrush As New SolidBrush(Color.Black)

		Do While AkapitIndex < Akapity.Count And Not blnKoniecObszaru

			With Akapity.Item(AkapitIndex)

				If IsNothing(fntWyraz) OrElse (fntWyraz.Style <> .fntStyle OrElse fntWyraz.Size <> .fntSize / 3) Then
					If Not IsNothing(fntWyraz) Then fntWyraz.Dispose()
					fntWyraz = Nothing
					fntWyraz = New Font("Arial", .fntSize / 3, .fntStyle, GraphicsUnit.Millimeter)
				End If

				' Each paragraph starts one line below the last word measured, so the first
				' paragraph adds nothing.
				sngVPosition = sngVPosition + sngLineSize.Height
				sngHPosition = 0.0F

				Do While WyrazIndex < .Wyrazy.Count And Not blnKoniecObszaru
					If CType(fntWyraz.Style Or CType(.Wyrazy(WyrazIndex).fntStyle, Integer), Integer) > .fntStyle Then
						fntWyraz.Dispose()
						fntWyraz = Nothing
						fntWyraz = New Font("Arial", .fntSize / 3, .fntStyle Or .Wyrazy(WyrazIndex).fntStyle, GraphicsUnit.Millimeter)
					End If
					Wyraz = .Wyrazy(WyrazIndex).Tekst
					WyrazRozmiar = clsGraphics.DrawString(clsGraphics.enuDrawStringTryb.Measure, g, Wyraz, _
																							ObszarRysowania, _
																							0, 0, False, _
																							fntWyraz, RysowaneBrush)
					sngLineSize = WyrazRozmiar

					If sngHPosition + sngLineSize.Width > ObszarDruk.Width Then
						sngHPosition = 0.0F
						sngVPosition += sngLineSize.Height
					End If
					sngHPosition += sngLineSize.Width
					WyrazIndex += 1
					If sngVPosition + sngLineSize.Height > ObszarDruk.Height Then
						blnKoniecObszaru = True
					End If
				Loop
			End With
			AkapitIndex += 1
			WyrazIndex = 0
		Loop

		' The last line's height is added because sngVPosition marks the top of that line.
		sngRetVal = Math.Max(0, ObszarDruk.Height - (sngVPosition + sngLineSize.Height))
		If Not IsNothing(fntWyraz) Then fntWyraz.Dispose()
		RysowaneBrush.Dispose()

		Return sngRetVal

	End Function

	''' <summary>
	''' Measures words from WyrazIndex for as long as they fit on one line of ObszarDruk.Width, and
	''' returns the unused width less 0.1. Example: width 100 with a 70-wide line gives 29.9, which
	''' fPaint halves for centring.
	''' </summary>
	Private Function fComputeHorizontalOffset(ByVal g As Graphics, _
																						ByVal Akapit As clsDokumentWydruk.clsAkapity.clsAkapit, _
																						ByVal WyrazIndex As Int32, _
																						ByVal ObszarDruk As SizeF) As Single

		Dim sngRetVal As Single = 0.0F
		Dim WyrazRozmiar As SizeF
		Dim sngLineSize As New SizeF(0.0F, 0.0F)
		Dim blnKoniecObszaru As Boolean = False
		Dim sngHPosition As Single = 0.0F
		' Starts from the paragraph's base font and switches fonts per word as fPaint does, so the
		' measured line matches the drawn one.
		Dim fntWyraz As New Font("Arial", Akapit.fntSize / 3, Akapit.fntStyle, GraphicsUnit.Millimeter)
		Dim Wyraz As String = ""
		Dim ObszarRysowania As New RectangleF(0.0F, 0.0F, ObszarDruk.Width, ObszarDruk.Height)
		Dim RysowaneBrush As New SolidBrush(Color.Black)

		Do While WyrazIndex < Akapit.Wyrazy.Count And Not blnKoniecObszaru

			Wyraz = Akapit.Wyrazy(WyrazIndex).Tekst
			If CType(fntWyraz.Style Or CType(Akapit.Wyrazy(WyrazIndex).fntStyle, Integer), Integer) > Akapit.fntStyle Then
				fntWyraz.Dispose()
				fntWyraz = Nothing
				fntWyraz = New Font("Arial", Akapit.fntSize / 3, Akapit.fntStyle Or Akapit.Wyrazy(WyrazIndex).fntStyle, GraphicsUnit.Millimeter)
			End If
			WyrazRozmiar = clsGraphics.DrawString(clsGraphics.enuDrawStringTryb.Measure, g, Wyraz, _
																						ObszarRysowania, _
																						0, 0, False, _
																						fntWyraz, RysowaneBrush)
			sngLineSize = WyrazRozmiar
			' The first word that does not fit ends the line, and its width is not counted.
			If sngHPosition + sngLineSize.Width <= ObszarDruk.Width Then
				sngHPosition += sngLineSize.Width
			Else
				blnKoniecObszaru = True
			End If
			WyrazIndex += 1

		Loop

		sngRetVal = CSng(ObszarDruk.Width - sngHPosition - 0.1)
		fntWyraz.Dispose()
		RysowaneBrush.Dispose()

		Return sngRetVal

	End Function
#End Region

	''' <summary>
	''' Appends one word, with its brush and inline style, to the end of the paragraph. The text is
	''' stored exactly as given, separator included.
	''' </summary>
	Private Function fAddWyraz(ByRef Akapit As clsDokumentWydruk.clsAkapity.clsAkapit, ByVal strTresc As String, ByVal bshKolor As Brush, ByVal fsStylCzcionki As FontStyle) As Boolean

		Dim blnRetVal As Boolean = False

		Try

			Dim Wyraz As New clsDokumentWydruk.clsAkapity.clsWyrazy.clsWyraz
			Wyraz.Tekst = strTresc : strTresc = ""
			Wyraz.Brush = bshKolor
			Wyraz.fntStyle = fsStylCzcionki
			Akapit.Wyrazy.Add(Wyraz)
			blnRetVal = True

		Catch ex As Exception
			Throw New Exception(ex.Message, ex)
		End Try
		Return blnRetVal
	End Function

End Class
