''' <summary>
''' Provides colour choices for input controls based on the blnWymagane flag, plus GDI+ helpers that
''' draw text, rounded rectangles and triangles on a caller-supplied Graphics. The ContentAlignment
''' overload of DrawString converts the alignment to a horizontal and vertical StringAlignment pair
''' and passes it to the StringAlignment overload. That overload builds a per-call StringFormat,
''' then draws the text, measures it, or does both, depending on Tryb. The shape helpers hold no
''' state and only issue GDI+ calls with the pen and brush they are given.
''' </summary>
Public Class clsGraphics
    ''' <summary>
    ''' A True blnWymagane gives the normal window background; False gives the tooltip-style Info
    ''' colour.
    ''' </summary>
    Friend Function aafGetControlBkColor(ByVal blnWymagane As Boolean) As Color
        If blnWymagane Then
            Return System.Drawing.SystemColors.Window
        Else
            Return System.Drawing.SystemColors.Info
        End If
    End Function
    ''' <summary>
    ''' Matches aafGetControlBkColor, so the text colour always pairs with the background picked for
    ''' the same flag.
    ''' </summary>
    Friend Function aafGetControlColor(ByVal blnWymagane As Boolean) As Color
        If blnWymagane Then
            Return System.Drawing.SystemColors.WindowText
        Else
            Return System.Drawing.SystemColors.InfoText
        End If
    End Function

    ''' <summary>
    ''' DrawString tests for exact equality with these values, so a value outside 1 to 3 (for
    ''' example 0) neither draws nor measures.
    ''' </summary>
    Friend Enum enuDrawStringTryb As Integer
        Draw = &H1
        Measure = &H2
        DrawAndMeasure = &H3
    End Enum
    Friend Shared Function DrawString(ByVal Tryb As enuDrawStringTryb, ByRef g As System.Drawing.Graphics, ByVal s As String, _
                                      ByVal r As System.Drawing.RectangleF, ByVal aH As StringAlignment, ByVal aV As StringAlignment, _
                                      ByVal blnLineLimit As Boolean, ByRef f As Font, ByRef br As Brush) As System.Drawing.SizeF

        ' The result stays 0,0 unless Tryb asks for measuring, so Draw mode alone always returns
        ' an empty size.
        DrawString = New System.Drawing.SizeF(0, 0)

        Dim sf As System.Drawing.StringFormat
        ' The shared GenericTypographic instance is cloned so that changing flags and alignment
        ' here never alters it for other callers.
        sf = CType(StringFormat.GenericTypographic.Clone(), System.Drawing.StringFormat)
        ' Trailing spaces are counted, so "ab  " measures wider than "ab" and alignment takes
        ' those spaces into account.
        sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces

        sf.Alignment = aH
        sf.LineAlignment = aV
        ' With LineLimit, only lines that fit completely inside r are laid out, so a partly
        ' visible last line is dropped rather than clipped.
        If blnLineLimit Then
            sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.LineLimit
        End If
        If Tryb = enuDrawStringTryb.DrawAndMeasure OrElse Tryb = enuDrawStringTryb.Draw Then
            g.DrawString(s, f, br, r, sf)
        End If
        If Tryb = enuDrawStringTryb.DrawAndMeasure OrElse Tryb = enuDrawStringTryb.Measure Then
            ' r's width and height limit the layout, so the measured size can be smaller than r
            ' but not larger.
            DrawString = g.MeasureString(s, f, New System.Drawing.SizeF(r.Width, r.Height), sf)
        End If

        ' The cloned format belongs to this call and is released before returning.
        sf.Dispose()
        sf = Nothing
    End Function
    Friend Shared Function DrawString(ByVal Tryb As enuDrawStringTryb, ByRef g As System.Drawing.Graphics, ByVal s As String, _
            ByVal r As System.Drawing.RectangleF, ByVal Alignment As ContentAlignment, ByVal blnLineLimit As Boolean, _
                                      ByRef f As Font, ByRef br As Brush) As System.Drawing.SizeF
        Dim aH As StringAlignment
        Dim aV As StringAlignment
        ' Any value not matched below, such as combined flags, falls back to left and vertically
        ' centred.
        aH = StringAlignment.Near
        aV = StringAlignment.Center
        Select Case Alignment
            Case Is = ContentAlignment.TopLeft
                aH = StringAlignment.Near : aV = StringAlignment.Near
            Case Is = ContentAlignment.TopCenter
                aH = StringAlignment.Center : aV = StringAlignment.Near
            Case Is = ContentAlignment.TopRight
                aH = StringAlignment.Far : aV = StringAlignment.Near
            Case Is = ContentAlignment.MiddleLeft
                aH = StringAlignment.Near : aV = StringAlignment.Center
            Case Is = ContentAlignment.MiddleCenter
                aH = StringAlignment.Center : aV = StringAlignment.Center
            Case Is = ContentAlignment.MiddleRight
                aH = StringAlignment.Far : aV = StringAlignment.Center
            Case Is = ContentAlignment.BottomLeft
                aH = StringAlignment.Near : aV = StringAlignment.Far
            Case Is = ContentAlignment.BottomCenter
                aH = StringAlignment.Center : aV = StringAlignment.Far
            Case Is = ContentAlignment.BottomRight
                ' For example, BottomRight maps to Far horizontally and Far vertically.
                aH = StringAlignment.Far : aV = StringAlignment.Far
        End Select
        Return DrawString(Tryb, g, s, r, aH, aV, blnLineLimit, f, br)

    End Function
    Public Shared Sub aafDrawRoundedRectangle(ByRef objGraphics As System.Drawing.Graphics, _
                                              ByVal Pen As System.Drawing.Pen, ByVal r As System.Drawing.Rectangle, _
                                              ByVal m_diameter As Integer)

        ' m_diameter is the diameter of each corner arc, and the straight sides stop half a
        ' diameter from each corner.
        Dim arcRect As New RectangleF(r.Left, r.Top, r.Width, r.Height)

        ' top left arc  
        Dim corner As New RectangleF(arcRect.Location, New SizeF(m_diameter, m_diameter))
        ' Angles are in degrees, measured clockwise from the positive x axis, so 180 to 270 is the
        ' top-left quarter.
        objGraphics.DrawArc(Pen, corner, 180, 90)

        ' top side  
        objGraphics.DrawLine(Pen, r.Left + CInt(m_diameter / 2), r.Top, r.Left + r.Width - CInt(m_diameter / 2), r.Top)

        ' top right arc  
        corner.X = arcRect.Right - m_diameter
        ' The corner rectangle is moved in place step by step, so the order matters: only X moves
        ' here, the bottom-right arc then uses both changed coordinates, and the bottom-left arc
        ' resets X only.
        objGraphics.DrawArc(Pen, corner, 270, 90)

        ' right side  
        objGraphics.DrawLine(Pen, r.Left + r.Width, r.Top + CInt(m_diameter / 2), r.Left + r.Width, r.Top + r.Height - CInt(m_diameter / 2))

        ' bottom right arc  
        corner.Y = arcRect.Bottom - m_diameter
        ' CInt rounds half to even, so a diameter of 5 gives a half-width of 2 for the side lines,
        ' while the arcs use the full 5.
        objGraphics.DrawArc(Pen, corner, 0, 90)

        ' bottom side  
        objGraphics.DrawLine(Pen, r.Left + CInt(m_diameter / 2), r.Top + r.Height, r.Left + r.Width - CInt(m_diameter / 2), r.Top + r.Height)

        ' bottom left arc  
        corner.X = arcRect.Left
        objGraphics.DrawArc(Pen, corner, 90, 90)

        ' left side  
        objGraphics.DrawLine(Pen, r.Left, r.Top + CInt(m_diameter / 2), r.Left, r.Top + r.Height - CInt(m_diameter / 2))
    End Sub

    ''' <summary>
    ''' The three points are copied into an array so that fill and outline trace the same polygon.
    ''' </summary>
    Friend Shared Sub aafDrawTriangle(ByRef objGraphics As System.Drawing.Graphics, _
                                        ByVal ptWierzcholek1 As Point, _
                                        ByVal ptWierzcholek2 As Point, _
                                        ByVal ptWierzcholek3 As Point, _
                                        ByVal pnObwodka As Pen, _
                                        ByVal brFill As Brush)
        Dim ptWierzcholki() As Point

        ReDim ptWierzcholki(2)
        ptWierzcholki(0) = ptWierzcholek1
        ptWierzcholki(1) = ptWierzcholek2
        ptWierzcholki(2) = ptWierzcholek3

        ' The fill is drawn before the outline so the border stays on top, and passing Nothing for
        ' either skips that step.
        If Not IsNothing(brFill) Then
            objGraphics.FillPolygon(brFill, ptWierzcholki)
        End If
        If Not IsNothing(pnObwodka) Then
            objGraphics.DrawPolygon(pnObwodka, ptWierzcholki)
        End If
        ptWierzcholki = Nothing
    End Sub

End Class
