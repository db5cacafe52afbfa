Partial Class clsHtml


#Region " Compute Size "

  ''' <summary>
  ''' Always re-parses and resets the resume point, so calling this between paged paints restarts
  ''' paging from the top. The height comes from an unbounded area starting at 0 and is rounded by
  ''' CInt.
  ''' </summary>
  Friend Function aafComputeSize(ByRef g As Graphics, _
                       ByVal strDokumentHTML As String, _
                       ByVal intWidth As Int32) As Int32
    'Do uzyskania rozmiaru tekstu HTML
    'Dokument HTML jest przekazywany jako strDokumentHTML
    'Dokument zostanie "wtłoczony" na stronę o szerokości intWidth
    'zwracany rozmiar jest przypisywany do sizTresc

    Dim intRetVal As Int32 = 0

    Call fParseHTML(strDokumentHTML)
    _mstrHTML = strDokumentHTML

    ' Nothing is drawn, since blnDrukuj is False. A result of 0 means the layout reported an
    ' overflow.
    If fPaint(g, New RectangleF(0, 0, intWidth, Single.MaxValue), StringAlignment.Near, StringAlignment.Near, False, True) Then
      intRetVal = CInt(sizTresc.Height)
    End If

    Return intRetVal

  End Function
#End Region

  ''' <summary>
  ''' Looks for a width whose ratio width / content height matches intX / intY. Each probe re-parses
  ''' and lays out the whole document. It returns Size(width, height).
  ''' </summary>
  Friend Function aafComputeSizeRatio(ByRef g As Graphics, _
                                      ByVal strDokumentHTML As String, _
                                      ByVal intX As Integer, _
                                      ByVal intY As Integer) As Size

    Dim RetVal As New Size(0, 0)
    
    'Do uzyskania rozmiaru tekstu HTML
    'Dokument HTML jest przekazywany jako strDokumentHTML
    'Dokument zostanie "wtłoczony" na stronę o proporcjach intX*intY

    'obv - zadana proporca x/y
    Dim ratio As Single
    Dim sngWysokosc As Single
    Dim perfectH As Single
    Dim skok As Single = 50
    Dim PrevH As Single
    Dim PrevW As Single
    Dim PrevR As Single
    Dim perfectR As Single
    Dim intKrok As Integer
    Dim intPerfectKrok As Integer
    Dim sngGorniKrok As Single
    Dim sngSredniKrok As Single

    ' For a 4:3 request obv is about 1.333.
    Dim obv As Single = CType(intX / intY, Single)
    sngWysokosc = 0
    PrevW = 0
    sngGorniKrok = 0
    PrevH = 0
    PrevR = 0
    ratio = 0
    intKrok = 0
    intPerfectKrok = 0
    sngSredniKrok = 0
    perfectH = 0
    perfectR = 0

    ' Taller text gives a lower ratio. The width is doubled from 100 (100, 200, 400 …) until the
    ' ratio reaches the target, which brackets the answer between PrevW and skok.
    Do While ratio < obv
      'Zwiększam zakres
      PrevW = skok
      skok = skok * 2

      sngWysokosc = Me.aafComputeSize(g, strDokumentHTML, CInt(skok))
      ratio = skok / sngWysokosc

    Loop

    'zatrzymało mnie na max i min - uściślimy zakres
    intKrok = 0
    Do
      sngGorniKrok = skok

      ' Each step moves half the gap to the previous probe. With a bracket of 200 and 400 it tries
      ' 300, then 350 or 250.
      If ratio < obv Then
        'zmniejsz skok w górę 
        skok = skok + (Math.Abs(skok - PrevW) / 2.0F)
      Else
        'zmniejsz skok w dół
        skok = skok - (Math.Abs(skok - PrevW) / 2.0F)
      End If
      PrevW = sngGorniKrok
      PrevH = sngWysokosc
      sngWysokosc = Me.aafComputeSize(g, strDokumentHTML, CInt(skok))
      PrevR = ratio
      ratio = skok / sngWysokosc
      intKrok = intKrok + 1
      ' Keeps the probe closest to the target, since halving can move past it.
      If Math.Abs(ratio - obv) < Math.Abs(perfectR - obv) Then
        intPerfectKrok = intKrok
        sngSredniKrok = skok
        perfectH = sngWysokosc
        perfectR = sngSredniKrok / perfectH
      End If
    Loop Until Math.Abs(ratio - obv) <= 0.03 Or intKrok >= intPerfectKrok + 10

    ' After 10 steps with no better probe, the best one found is used instead of the last.
    If intKrok >= intPerfectKrok + 10 Then
      skok = sngSredniKrok
      sngWysokosc = perfectH
    End If

    RetVal = New Size(CType(skok, Integer), CType(sngWysokosc, Integer))
    Return RetVal

  End Function
End Class
