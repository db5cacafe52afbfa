Option Explicit On
Option Strict On

''' <summary>
''' Bazowa dla elementów PDF
''' </summary>
Public MustInherit Class clsPdfElementBase


#Region "Pola prywatne"
    ''' <summary>Unikatowe Id obiektu</summary>
    Private _ID As Integer = 0
    ''' <summary>
    ''' Defaults to Brak (0), so an element stays static until this is set.
    ''' </summary>
    Private _Interaktywny As enuInteraktywny
#End Region

#Region "Metody prywatne"
    ''' <summary>
    ''' Zapis danych do strumienia
    ''' </summary>
    Friend MustOverride Function aafSave() As String
#End Region
    ''' <summary>
    ''' Konstruktor domyślny
    ''' </summary>

    Protected Sub New()

    End Sub

#Region "Metody"

    ''' <summary>
    ''' ID właściciela
    ''' </summary>
    Friend ReadOnly Property aapID() As Integer
        Get
            ' Stays 0 until aafUzupelnijID has been called.
            Return Me._ID
        End Get
    End Property


    ''' <summary>
    ''' Określa jaki element formularzowy zostanie użyty do edycji
    ''' </summary>
    Friend Property aapInteraktywny() As enuInteraktywny
        Get
            Return _Interaktywny
        End Get
        Set(ByVal value As enuInteraktywny)
            Me._Interaktywny = value
        End Set
    End Property

    ''' <summary>
    ''' Numeruje elementy (w celu sklejenia ich w całość dokumentu PDF)
    ''' </summary>
    ''' <param name="intID">Id do którego będzie ustawione Id bazowe (podane jest referencyjnie)</param>
    Friend Sub aafUzupelnijID(ByRef intID As Integer)
        ' Takes the current counter value and then advances it. With intID 5 the element gets ID 5
        ' and the caller's counter becomes 6.
        Me._ID = intID
        intID += 1
    End Sub


    ''' <summary>
    ''' Konwersja wartości na czytelą dla formatu PDF (liczby)
    ''' </summary>
    ''' <param name="decLiczba">Liczba w postaci decimal</param>
    ''' <returns>Liczba w postaci string zgodna z formatem PDF (separatory)</returns>
    Friend Function aafDecimal2PdfUnit(ByVal decLiczba As Decimal) As String
        ' InvariantCulture keeps the dot separator PDF needs in every locale. The output has at
        ' least one and at most two decimals: 3 gives "3.0", 2.456 gives "2.46", 0.5 gives "0.5".
        Dim s As String = decLiczba.ToString("########0.0#", System.Globalization.CultureInfo.InvariantCulture)

        aafDecimal2PdfUnit = s
    End Function

    ''' <summary>
    ''' Konwersja wartości mm na Pdf Unit
    ''' </summary>
    ''' <param name="decWartosc">Wartość w milimetrach</param>
    ''' <returns>jednostka Pdf</returns>
    Friend Function aafMilimeters2PdfUnit(ByVal decWartosc As Decimal) As String
        ' Uses 72 points per inch over 25.4 mm per inch, so 210 mm gives "595.28".
        Dim s As String = (CDbl(decWartosc * 72D) / 25.4).ToString("########0.0#", System.Globalization.CultureInfo.InvariantCulture)
        aafMilimeters2PdfUnit = s
    End Function

    ''' <summary>
    ''' Konwersja punktu na wartość unit
    ''' </summary>
    Friend Function aafMilimeters2PdfUnit(ByVal pt As Drawing.PointF) As String
        ' Both coordinates are converted the same way and joined by one space, as a PDF operand
        ' pair. For example, (10, 20) mm gives "28.35 56.69".
        Dim s As String = (pt.X * 72.0F / 25.4).ToString("########0.0#", System.Globalization.CultureInfo.InvariantCulture)

        s &= " "
        s &= (pt.Y * 72.0F / 25.4).ToString("########0.0#", System.Globalization.CultureInfo.InvariantCulture)

        aafMilimeters2PdfUnit = s
    End Function

    ''' <summary>
    ''' Konwersja rozmoaru czcionki na unit (w cm)
    ''' </summary>
    ''' <param name="decWartosc">Wartość poketa</param>
    ''' <returns>Jednostka pdf</returns>
    Friend Function aafFontSize2PdfUnit(ByVal decWartosc As Decimal) As String
        ' Multiplies by 2.54 with the same format, so 12 gives "30.48".
        Dim s As String = (CDbl(decWartosc) * 2.54).ToString("########0.0#", System.Globalization.CultureInfo.InvariantCulture)

        aafFontSize2PdfUnit = s
    End Function

    ''' <summary>
    ''' Tekst do ciągu PDF w nawiasach: "\", "(" i ")" poprzedzone znakiem "\".
    ''' </summary>
    Friend Function aafString2PdfString(ByVal strTekst As String) As String
        aafString2PdfString = If(strTekst, "").Replace("\", "\\").Replace("(", "\(").Replace(")", "\)")
    End Function


    ''' <summary>
    ''' Metoda statyczna, która zwraca kod html zawierający pomoc w edytowaniu elementu PDF formularza oraz ich właściwości. 
    ''' </summary>
    ''' <returns>Html z pomoca</returns>
    Public Shared Function aafGetHelp() As String
        ' Shared and independent of any element, it returns the same fixed HTML on every call.
        ' Quotes are doubled for VB, so the HTML holds plain double quotes.
        aafGetHelp = ""

        Dim strHelp As String = ""

        strHelp += "<div style=""font-size: 18; font-weight: bold;"">JavaScript dla PDF</div><br>"
        strHelp += "<div style=""font-size: 12;"">Kilka przykładów JavaScriptu do użycia w formularzach PDF.</div><br>"

        strHelp += "<div style=""font-size: 12; font-weight: bold;"">Prosty alert</div><br>"
        strHelp += "<div style=""font-size: 12;"">Okienka alert() w pdf mogą mieć ustalony typ komunikatu (ikonka po lewej stronie).<br><br>"
        strHelp += "Dodatkowo komunikaty można wyświetlać inną metodą: app.alert( STRING param1 [, INTEGER param2 [, INTEGER param3 ] ] ), gdzie:<br>"
        strHelp += "param1 - treść do wyświetlenia <br>"
        strHelp += "param2 - jaką wyświetlić ikonkę (typ komunikatu) - 0- Error (domyślnie), 1- Ostrzeżenie, 2-Pytanie, 3-Informacja<br>"
        strHelp += "param3 - przyciski 0-OK., 1-OK./Anuluj, 2-Tak/Nie, 3-Tak/Nie/Anuluj<br>"
        strHelp += "<b>Zwracane wartości:</b> 1-OK., 2-Anuluj, 3-Nie, 4-Tak</div><br>"

        strHelp += "<i>app.alert(""treść komunikatu"");// Wyświetla zwykły alert</i><br>"
        strHelp += "<i>app.alert(""treść komunikatu"",2,2);// Wyświetla okienko z treścią ""treść komunikatu"", typu Pytanie z przyciskami Tak/Nie</i><br>"
        strHelp += "<i>var x = app.alert(""treść komunikatu"",2,2); // Przykład przechwytywania wyniku zwracanego przez alert</i><br>"

        strHelp += "<div style=""font-size: 12; font-weight: bold;"">Odwołanie do zawartości pola</div><br>"

        strHelp += "<i>getField(""nazwa_pola"") // odwołanie do pola, zwraca null jeśli pole nie istnieje</i><br>"
        strHelp += "<i>app.alert(getField(""Pole1"").value); // Wyświetli alert z zawartością pola</i><br>"

        strHelp += "<div style=""font-size: 12; font-weight: bold;"">Operacje arytmetyczne</div><br>"
        strHelp += "<div style=""font-size: 12;"">Mamy formularz składający się z 3 pól: ""pole1"", ""pole2"", ""wynik"". Do pola ""wynik"" chcemy wpisać sumę pól ""pole1"" oraz ""pole2"".</div><br>"
        strHelp += "<i>event.value = getField(""pole1"").value + getField(""pole2"").value;</i><br>"
        strHelp += "<i>event.value = parseFloat(getField(""pole1"").value) + parseFloat(getField(""pole2"").value);</i> // Jeśli liczby są typu Float (separatorem części dziesiętnej jest kropka (.)<br>"
        strHelp += "<i>event.value = parseInt(getField(""pole1"").value) + parseInt(getField(""pole2"").value);</i> // Jeśli liczby są typu Integer<br>"

        strHelp += "<div style=""font-size: 12; font-weight: bold;"">Wyrażenia regularne</div><br>"
        strHelp += "<i>var strWyrRegularne = /^[0-9]{2}-[0-9]{3}$/;// Przygotowujemy wyrażenie regularne (w formie akceptowanej przez javascript a nie VB.NET)</i><br>"
        strHelp += "<i>var strTekst = <b>event.value</b>;// Pobieramy zawartość pola z treścią</i><br>"
        strHelp += "<i>if(strWyrRegularne.test(strTekst)){// Wykonujemy sprawdzenie</i><br>"
        strHelp += "<i>app.alert(""Kod pocztowy jest poprawny"",2);// Akcja jeśli jest poprawny</i><br>"
        strHelp += "<i>}</i><br>"
        strHelp += "<i>else{</i><br>"
        strHelp += "<i>app.alert(""Błędny kod pocztowy!"");// Jeśli jest błąd</i><br>"
        strHelp += "<i>}</i><br>"
        strHelp += "<b>UWAGA</b><br>"
        strHelp += "Kiedy zostanie wywołane zdarzenie (za pomocą pole.value) nie otrzymamy nowej wartości tylko tą, która oryginalnie była wpisana do pola.<br>"
        strHelp += "Standardowo przy zdarzeniu onChange nowa wartość zwracana jest przez <b>event.value</b> i wpisywana dopiero po wykonaniu funkcji walidacji.<br>"
        strHelp += "<b></b><br>"
        strHelp += "<b></b><br>"

        strHelp += "<div style=""font-size: 12; font-weight: bold;"">Kolorowanie pola</div><br>"
        strHelp += "<i>getField(""pole1"").fillColor = color.red;</i><br>"
        strHelp += "<i>getField(""pole1"").strokeColor = color.red;</i>//Daje czerwoną ramkę<br>"

        aafGetHelp = strHelp
        strHelp = Nothing
    End Function

#End Region


#Region "Typy wew."
    ''' <summary>
    ''' Brak is 0, the value an unset field of this type holds.
    ''' </summary>
    Friend Enum enuInteraktywny
        ''' <summary>Element statyczny, dla kórego użytkownik nie będzie mógł nic zmienić</summary>
        Brak = 0
        ''' <summary>Pole tekstowe, do którego użytkownik będzie mógł wpisać dowolny tekst</summary>
        TextBox
        ''' <summary>Lista rozwijana umożliwiająca pojedyńczy wybór spośród podanej listy wartości</summary>
        Listbox
        ''' <summary>Pole kombi umożliwiające jedynie wybór wartości z podanej listy.</summary>
        ComboBox
        ''' <summary>Pole typu CHECKBOX</summary>
        CheckBox
        ''' <summary>Pole typu RadioButton. Grupowane po nazwie</summary>
        RadioButton
    End Enum

#End Region


End Class
