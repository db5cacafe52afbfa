' Keeps the text editor's settings as separate objects, one per category, and stores them as XML.
' Each expansion category (amounts, numbers, areas, plot numbers, dates and so on) gets its own
' object, built with its category value. Further objects cover striking out, search, paragraphs,
' miscellaneous settings, the register and keyboard shortcuts. aafGetParametr sends a category and
' an index to the matching object, and aafGetKlawisz goes to the shortcut object. aafXMLLoad reads
' a fixed file on the system drive and hands its text to aafXMLLoadParams, which fills each object
' from its own named section; aafXMLSave builds the same sections through aafXMLSaveParams and
' merges them into that file.
Option Explicit On
Friend Class clsEdytorTekstowParametry
	Friend Const _mIDS_Modul As String = "EDYTOR"
	Friend Const _mIDS_Typ As String = "EDYTOR"
	'--| Konfiguracja
	Friend Const _mIDS_XmlKlasa As String = "PARAM_EDYTOR"
	''' <summary>
	''' Used with _mIDS_XmlKlasa and the application name only for the header of the document that
	''' aafXMLSaveParams builds. That header never reaches the configuration file, because
	''' aafXMLSave copies only the PARAMETRY element across.
	''' </summary>
	Friend Const _mIDS_XmlKategoria As String = "DANE"
	''' <summary>
	''' Name of the wrapper node that each settings object writes into. Every section holds exactly
	''' one of these, except the shortcut section, which holds one per shortcut.
	''' </summary>
	Public Const _mIDS_XmlElement As String = "ELEMENT"
	''' <summary>
	''' Name of the container element under the document root that holds all the section elements.
	''' Both loading and saving look it up at index 0 under the root, so there is one such container
	''' per file.
	''' </summary>
	Friend Const _mIDS_XmlMainElement As String = "PARAMETRY"
	'------------------------------------------------------------------------------
	Private _aapParametryBase As New clsParametryBase
	''' <summary>
	''' Starts True, so the settings count as ready before any load. aafXMLLoadParams sets it False
	''' while parsing and sets it back to True only if it runs to the end, so an exception during
	''' parsing leaves it False.
	''' </summary>
	Private _aapInitOK As Boolean = True
	''' <summary>
	''' Each expansion object receives its category value when it is built. aafGetParametr must map
	''' that same value back to this same field, so a new category needs a field here, a Case there
	''' and a section name in both XML methods.
	''' </summary>
	Private _aapRozwiniecieKwotaPLN As New clsEdytorTekstowParametryRozwiniecia(enuUslugaEdytorTyp.Kwota_zl)
	Private _aapRozwiniecieKwotaUSD As New clsEdytorTekstowParametryRozwiniecia(enuUslugaEdytorTyp.Kwota_usd)
	Private _aapRozwiniecieKwotaEUR As New clsEdytorTekstowParametryRozwiniecia(enuUslugaEdytorTyp.Kwota_euro)
	Private _aapRozwiniecieKwotaCHF As New clsEdytorTekstowParametryRozwiniecia(enuUslugaEdytorTyp.Kwota_chf)
	Private _aapRozwiniecieLiczba As New clsEdytorTekstowParametryRozwiniecia(enuUslugaEdytorTyp.Liczba)
	Private _aapRozwinieciePowierzchnia As New clsEdytorTekstowParametryRozwiniecia(enuUslugaEdytorTyp.Powierzchnia)
	Private _aapRozwiniecieObszar As New clsEdytorTekstowParametryRozwiniecia(enuUslugaEdytorTyp.Obszar)
	Private _aapRozwiniecieKubatura As New clsEdytorTekstowParametryRozwiniecia(enuUslugaEdytorTyp.Kubatura)
	Private _aapRozwiniecieNrDzialki As New clsEdytorTekstowParametryRozwiniecia(enuUslugaEdytorTyp.Nr_dzialki)
	Private _aapRozwiniecieUlamek As New clsEdytorTekstowParametryRozwiniecia(enuUslugaEdytorTyp.Ulamek)
	Private _aapRozwiniecieProcent As New clsEdytorTekstowParametryRozwiniecia(enuUslugaEdytorTyp.Procenty)
	Private _aapRozwiniecieData As New clsEdytorTekstowParametryRozwiniecia(enuUslugaEdytorTyp.Data)
	Private _aapRozwinieciePKD As New clsEdytorTekstowParametryRozwiniecia(enuUslugaEdytorTyp.Pkd)
	Private _aapRozwiniecieKsiegaWieczysta As New clsEdytorTekstowParametryRozwiniecia(enuUslugaEdytorTyp.KsiegaWieczysta)
	Private _aapRozwiniecieKodyPocztowe As New clsEdytorTekstowParametryRozwiniecia(enuUslugaEdytorTyp.KodPocztowy)
	Private _aapWykreslenie As New clsEdytorTekstowParametryWykreslenie
	Private _aapWyszukiwanie As New clsEdytorTekstowParametryWyszukiwanie
	Private _aapParagrafy As New clsEdytorTekstowParametryParagrafy
	Private _aapInne As New clsEdytorTekstowParametryInne
	Private _aapRepertorium As New clsEdytorTekstowParametryRepertorium
	''' <summary>
	''' Unlike the other objects, the shortcut settings are used as an indexed collection (Count and
	''' an indexer are used when saving). They are loaded without a section index.
	''' </summary>
	Private _aapSkrotyKlawiaturowe As New clsEdytorTekstowParametrySkrotyKlaw
	'------------------------------------------------------------------------------
	Friend Property aapInitOK() As Boolean
		Get
			' Read by callers to find out whether the last XML load finished. It is also writable
			' from outside.
			aapInitOK = _aapInitOK
		End Get
		Set(ByVal Value As Boolean)
			_aapInitOK = Value
		End Set
	End Property
	''' <summary>
	''' The settings objects are exposed read-only. Callers can change what they contain but cannot
	''' replace the instances, because each field is assigned only at its declaration. So the
	''' objects loaded and saved here are always the ones callers hold.
	''' </summary>
	Friend ReadOnly Property aapRozwiniecieKwotaPLN() As clsEdytorTekstowParametryRozwiniecia
		Get
			aapRozwiniecieKwotaPLN = _aapRozwiniecieKwotaPLN
		End Get
	End Property
	Friend ReadOnly Property aapRozwiniecieKwotaUSD() As clsEdytorTekstowParametryRozwiniecia
		Get
			aapRozwiniecieKwotaUSD = _aapRozwiniecieKwotaUSD
		End Get
	End Property
	Friend ReadOnly Property aapRozwiniecieKwotaEUR() As clsEdytorTekstowParametryRozwiniecia
		Get
			aapRozwiniecieKwotaEUR = _aapRozwiniecieKwotaEUR
		End Get
	End Property
	Friend ReadOnly Property aapRozwiniecieKwotaCHF() As clsEdytorTekstowParametryRozwiniecia
		Get
			aapRozwiniecieKwotaCHF = _aapRozwiniecieKwotaCHF
		End Get
	End Property
	Friend ReadOnly Property aapRozwiniecieLiczba() As clsEdytorTekstowParametryRozwiniecia
		Get
			aapRozwiniecieLiczba = _aapRozwiniecieLiczba
		End Get
	End Property
	Friend ReadOnly Property aapRozwinieciePowierzchnia() As clsEdytorTekstowParametryRozwiniecia
		Get
			aapRozwinieciePowierzchnia = _aapRozwinieciePowierzchnia
		End Get
	End Property
	Friend ReadOnly Property aapRozwiniecieObszar() As clsEdytorTekstowParametryRozwiniecia
		Get
			aapRozwiniecieObszar = _aapRozwiniecieObszar
		End Get
	End Property
	Friend ReadOnly Property aapRozwiniecieKubatura() As clsEdytorTekstowParametryRozwiniecia
		Get
			aapRozwiniecieKubatura = _aapRozwiniecieKubatura
		End Get
	End Property
	Friend ReadOnly Property aapRozwiniecieNrDzialki() As clsEdytorTekstowParametryRozwiniecia
		Get
			aapRozwiniecieNrDzialki = _aapRozwiniecieNrDzialki
		End Get
	End Property
	Friend ReadOnly Property aapRozwiniecieUlamek() As clsEdytorTekstowParametryRozwiniecia
		Get
			aapRozwiniecieUlamek = _aapRozwiniecieUlamek
		End Get
	End Property
	Friend ReadOnly Property aapRozwiniecieProcent() As clsEdytorTekstowParametryRozwiniecia
		Get
			aapRozwiniecieProcent = _aapRozwiniecieProcent
		End Get
	End Property
	Friend ReadOnly Property aapRozwiniecieData() As clsEdytorTekstowParametryRozwiniecia
		Get
			aapRozwiniecieData = _aapRozwiniecieData
		End Get
	End Property
	Friend ReadOnly Property aapRozwinieciePKD() As clsEdytorTekstowParametryRozwiniecia
		Get
			aapRozwinieciePKD = _aapRozwinieciePKD
		End Get
	End Property
	Friend ReadOnly Property aapRozwiniecieKsiegaWieczysta() As clsEdytorTekstowParametryRozwiniecia
		Get
			aapRozwiniecieKsiegaWieczysta = _aapRozwiniecieKsiegaWieczysta
		End Get
	End Property
	Friend ReadOnly Property aapRozwiniecieKodyPocztowe() As clsEdytorTekstowParametryRozwiniecia
		Get
			aapRozwiniecieKodyPocztowe = _aapRozwiniecieKodyPocztowe
		End Get
	End Property
	Friend ReadOnly Property aapWykreslenie() As clsEdytorTekstowParametryWykreslenie
		Get
			aapWykreslenie = _aapWykreslenie
		End Get
	End Property
	Friend ReadOnly Property aapWyszukiwanie() As clsEdytorTekstowParametryWyszukiwanie
		Get
			aapWyszukiwanie = _aapWyszukiwanie
		End Get
	End Property
	Friend ReadOnly Property aapParagrafy() As clsEdytorTekstowParametryParagrafy
		Get
			aapParagrafy = _aapParagrafy
		End Get
	End Property
	Friend ReadOnly Property aapInne() As clsEdytorTekstowParametryInne
		Get
			aapInne = _aapInne
		End Get
	End Property
	Friend ReadOnly Property aapRepertorium() As clsEdytorTekstowParametryRepertorium
		Get
			aapRepertorium = _aapRepertorium
		End Get
	End Property
	Friend ReadOnly Property aapSkrotyKlawiaturowe() As clsEdytorTekstowParametrySkrotyKlaw
		Get
			aapSkrotyKlawiaturowe = _aapSkrotyKlawiaturowe
		End Get
	End Property
	'------------------------------------------------------------------------------
	Friend Function aafGetParametr(ByVal Kategoria As enuUslugaEdytorTyp, ByVal intParamIndex As Integer, ByVal blnDomyslne As Boolean) As String
		' An empty string is returned for any category value that has no Case below.
		aafGetParametr = ""
		' Pure dispatch: intParamIndex and blnDomyslne pass through unchanged, so the target
		' object decides what an index means and what the default flag selects. Example:
		' (Kwota_usd, 2, True) returns aapRozwiniecieKwotaUSD.aafGetParametr(2, True).
		Select Case Kategoria
			Case enuUslugaEdytorTyp.Kwota_zl
				aafGetParametr = aapRozwiniecieKwotaPLN.aafGetParametr(intParamIndex, blnDomyslne)
			Case enuUslugaEdytorTyp.Kwota_usd
				aafGetParametr = aapRozwiniecieKwotaUSD.aafGetParametr(intParamIndex, blnDomyslne)
			Case enuUslugaEdytorTyp.Kwota_euro
				aafGetParametr = aapRozwiniecieKwotaEUR.aafGetParametr(intParamIndex, blnDomyslne)
			Case enuUslugaEdytorTyp.Kwota_chf
				aafGetParametr = aapRozwiniecieKwotaCHF.aafGetParametr(intParamIndex, blnDomyslne)
			Case enuUslugaEdytorTyp.Liczba
				aafGetParametr = aapRozwiniecieLiczba.aafGetParametr(intParamIndex, blnDomyslne)
			Case enuUslugaEdytorTyp.Powierzchnia
				aafGetParametr = aapRozwinieciePowierzchnia.aafGetParametr(intParamIndex, blnDomyslne)
			Case enuUslugaEdytorTyp.Obszar
				aafGetParametr = aapRozwiniecieObszar.aafGetParametr(intParamIndex, blnDomyslne)
			Case enuUslugaEdytorTyp.Kubatura
				aafGetParametr = aapRozwiniecieKubatura.aafGetParametr(intParamIndex, blnDomyslne)
			Case enuUslugaEdytorTyp.Nr_dzialki
				aafGetParametr = aapRozwiniecieNrDzialki.aafGetParametr(intParamIndex, blnDomyslne)
			Case enuUslugaEdytorTyp.Ulamek
				aafGetParametr = aapRozwiniecieUlamek.aafGetParametr(intParamIndex, blnDomyslne)
			Case enuUslugaEdytorTyp.Procenty
				aafGetParametr = aapRozwiniecieProcent.aafGetParametr(intParamIndex, blnDomyslne)
			Case enuUslugaEdytorTyp.Data
				aafGetParametr = aapRozwiniecieData.aafGetParametr(intParamIndex, blnDomyslne)
			Case enuUslugaEdytorTyp.Pkd
				aafGetParametr = aapRozwinieciePKD.aafGetParametr(intParamIndex, blnDomyslne)
			Case enuUslugaEdytorTyp.KodPocztowy
				aafGetParametr = aapRozwiniecieKodyPocztowe.aafGetParametr(intParamIndex, blnDomyslne)
			Case enuUslugaEdytorTyp.Wyszukiwanie
				aafGetParametr = aapWyszukiwanie.aafGetParametr(intParamIndex, blnDomyslne)
			Case enuUslugaEdytorTyp.KsiegaWieczysta
				aafGetParametr = aapRozwiniecieKsiegaWieczysta.aafGetParametr(intParamIndex, blnDomyslne)
			Case enuUslugaEdytorTyp.Paragrafy
				aafGetParametr = aapParagrafy.aafGetParametr(intParamIndex, blnDomyslne)
			Case enuUslugaEdytorTyp.Inne
				aafGetParametr = aapInne.aafGetParametr(intParamIndex, blnDomyslne)
			Case enuUslugaEdytorTyp.Repertorium
				aafGetParametr = aapRepertorium.aafGetParametr(intParamIndex, blnDomyslne)
			' The Kreskowanie category is served by the striking-out object, whose field and XML
			' section use the name Wykreslenie. A search for one name will not find the other.
			Case enuUslugaEdytorTyp.Kreskowanie
				aafGetParametr = aapWykreslenie.aafGetParametr(intParamIndex, blnDomyslne)
		End Select
	End Function
	''' <summary>
	''' Shortcuts have no category value, so they have their own accessor. The index and the default
	''' flag go straight to the shortcut collection.
	''' </summary>
	Friend Function aafGetKlawisz(ByVal intParamIndex As Integer, ByVal blnDomyslne As Boolean) As String
		aafGetKlawisz = aapSkrotyKlawiaturowe.aafGetKlawisz(intParamIndex, blnDomyslne)
	End Function
	Friend Function aafSqlLoad() As Boolean

	End Function
	Friend Function aafSQLSave() As Boolean

	End Function

	''' <summary>
	''' Returns True only when the configuration file exists and was read. A missing file returns
	''' False and leaves every settings object with the values it had before the call. This method
	''' does not create the folder. Read and parse errors are not caught and reach the caller, and
	''' the result of aafXMLLoadParams is not used.
	''' </summary>
	Friend Function aafXMLLoad() As Boolean
		aafXMLLoad = False
		'----------------
		Dim strDysk As String
		Dim strKonfiguracja As String
		Dim strPlik As String
		Dim strPlikKon As String
		' Late-bound COM object, so the scripting runtime must be registered on the machine or
		' CreateObject fails.
		Dim ofs As Object = CreateObject("Scripting.FileSystemObject")
		With ofs
			' Keeps only the drive of the system directory. For a system directory of
			' C:\Windows\system32, GetDriveName returns "C:", so the file is looked for in the
			' configuration folder at the root of drive C.
			strDysk = .GetDriveName(.GetAbsolutePathName(System.Environment.SystemDirectory))
		End With
		' This folder and the file name below must match the ones built in aafXMLSave, since both
		' methods work on the same file.
		strKonfiguracja = strDysk & "\RenneNex\KONFIGURACJA"
		strPlik = "1001.S.xml"

		'--| Wczytaj
		'+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
		strPlikKon = strKonfiguracja & "\" & strPlik

		' When the file is absent, nothing is read and the objects keep their constructor defaults
		' or earlier loaded values.
		If System.IO.File.Exists(strPlikKon) Then
			Dim m_DefinicjaXml As String = System.IO.File.ReadAllText(strPlikKon)

			' The file holds plain XML text, so Base64 decoding is switched off.
			Call aafXMLLoadParams(m_DefinicjaXml, False)
			aafXMLLoad = True
		End If

		'+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
	End Function
	''' <summary>
	''' Writes the editor settings into the shared configuration file. An existing file is opened
	''' and only its PARAMETRY element goes through aafUpdateElement, so other content already in
	''' the file stays in the document. A missing file is started with a fresh header. Returns True
	''' once the file is written; IO errors are not caught.
	''' </summary>
	Friend Function aafXMLSave() As Boolean
		aafXMLSave = False
		'----------------
		Dim blnXmlInit As Boolean
		Dim strDysk As String
		Dim strKonfiguracja As String
		Dim strPlik As String
		Dim strPlikKon As String
		Dim xmlDoc As clsXml
		Dim xmlDocPar As clsXml
		Dim xmlElement As Xml.XmlNode
		'--|
		Dim ofs As Object = CreateObject("Scripting.FileSystemObject")
		With ofs
			'--| Sciezki
			strDysk = .GetDriveName(.GetAbsolutePathName(System.Environment.SystemDirectory))
		End With
		strKonfiguracja = strDysk & "\RenneNex\KONFIGURACJA"
		strPlik = "1001.S.xml"
		strPlikKon = strKonfiguracja & "\" & strPlik
		'--| Stworz
		blnXmlInit = True
		' The folder must exist before WriteAllText below, which does not create directories.
		If Not System.IO.Directory.Exists(strKonfiguracja) Then System.IO.Directory.CreateDirectory(strKonfiguracja)
		' blnXmlInit becomes False when the file already exists, so the serializer is told this
		' document was not newly created.
		If System.IO.File.Exists(strPlikKon) Then
			xmlDoc = New clsXml(False, strPlikKon)
			blnXmlInit = False
		Else
			' The new document gets the header the licences write to the same file (clsXyz).
			xmlDoc = New clsXml(aapAplikacja.aapNazwa, "SIECIOWA", "KONFIGURACJA", "200801")
		End If

		' Builds a separate document from the current settings. Only its PARAMETRY element is
		' carried over into the file document.
		xmlDocPar = aafXMLSaveParams()
		' Takes the first PARAMETRY element under the root of the built document, which
		' aafXMLSaveParams has to have placed there.
		xmlElement = xmlDocPar.aafGetElement(xmlDocPar.xmlRoot, 0, _mIDS_XmlMainElement)
		' Hands that element to aafUpdateElement on the file document's root at index 0, the same
		' position aafXMLLoadParams later reads from.
		xmlDoc.aafUpdateElement(xmlDoc.xmlRoot, xmlElement, 0)
		' Overwrites the whole file with the serialized document. blnXmlInit tells the serializer
		' whether this document was created in this call.
		Call System.IO.File.WriteAllText(strPlikKon, xmlDoc.aafToXmlString(True, blnXmlInit, False))
		aafXMLSave = True

	End Function
	'------------------------------------------------------------------------------
	'Private
	Private Function aafXMLLoadParams(ByVal strXML As String, ByVal blnUseBase64 As Boolean) As Boolean
		aafXMLLoadParams = False
		'----------------
		aapInitOK = False
		' blnUseBase64 is forwarded to clsXml; aafXMLLoad passes False.
		Dim xmlDoc As New clsXml(strXML, blnUseBase64)
		Dim xmlRoot As Xml.XmlNode
		Dim xmlElement As Xml.XmlNode
		' The count is used directly as the condition, so any non-zero count means the element was
		' found. With no PARAMETRY element nothing is loaded, yet the method still ends with
		' aapInitOK True and returns True.
		If xmlDoc.aafGet1LevelElementCount(_mIDS_XmlMainElement, xmlDoc.xmlRoot) Then
			'--| 1 - Root
			xmlElement = xmlDoc.aafGetElement(xmlDoc.xmlRoot, 0, _mIDS_XmlMainElement)
			'--| Podmiana kwoty pieniedznej na kwote w zlotowkach
			If xmlDoc.aafGet1LevelElementCount("KWOTA_PLN", xmlElement) > 0 Then
				' Each section is optional, and only its first occurrence is read. A missing
				' section leaves that object unchanged. Example: a file with only KWOTA_PLN and
				' DATA updates those two objects and keeps all the others as they were.
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "KWOTA_PLN")
				' Parsing the section's contents is left to the settings object, which receives
				' the document, the section node and index 0.
				_aapRozwiniecieKwotaPLN.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			If xmlDoc.aafGet1LevelElementCount("KWOTA_USD", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "KWOTA_USD")
				_aapRozwiniecieKwotaUSD.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			If xmlDoc.aafGet1LevelElementCount("KWOTA_EUR", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "KWOTA_EUR")
				_aapRozwiniecieKwotaEUR.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			If xmlDoc.aafGet1LevelElementCount("KWOTA_CHF", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "KWOTA_CHF")
				_aapRozwiniecieKwotaCHF.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			If xmlDoc.aafGet1LevelElementCount("LICZBA", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "LICZBA")
				_aapRozwiniecieLiczba.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			If xmlDoc.aafGet1LevelElementCount("POWIERZCHNIA", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "POWIERZCHNIA")
				_aapRozwinieciePowierzchnia.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			If xmlDoc.aafGet1LevelElementCount("OBSZAR", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "OBSZAR")
				_aapRozwiniecieObszar.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			If xmlDoc.aafGet1LevelElementCount("KUBATURA", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "KUBATURA")
				_aapRozwiniecieKubatura.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			If xmlDoc.aafGet1LevelElementCount("NR_DZIALKI", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "NR_DZIALKI")
				_aapRozwiniecieNrDzialki.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			If xmlDoc.aafGet1LevelElementCount("ULAMEK", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "ULAMEK")
				_aapRozwiniecieUlamek.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			If xmlDoc.aafGet1LevelElementCount("PROCENT", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "PROCENT")
				_aapRozwiniecieProcent.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			If xmlDoc.aafGet1LevelElementCount("DATA", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "DATA")
				_aapRozwiniecieData.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			If xmlDoc.aafGet1LevelElementCount("PKD", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "PKD")
				_aapRozwinieciePKD.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			If xmlDoc.aafGet1LevelElementCount("KODY_POCZT", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "KODY_POCZT")
				_aapRozwiniecieKodyPocztowe.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			If xmlDoc.aafGet1LevelElementCount("KSIEGA_WIECZYSTA", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "KSIEGA_WIECZYSTA")
				_aapRozwiniecieKsiegaWieczysta.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			If xmlDoc.aafGet1LevelElementCount("WYKRESLENIE", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "WYKRESLENIE")
				_aapWykreslenie.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			If xmlDoc.aafGet1LevelElementCount("WYSZUKIWANIE", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "WYSZUKIWANIE")
				_aapWyszukiwanie.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			If xmlDoc.aafGet1LevelElementCount("PARAGRAFY", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "PARAGRAFY")
				_aapParagrafy.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			If xmlDoc.aafGet1LevelElementCount("INNE", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "INNE")
				_aapInne.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			If xmlDoc.aafGet1LevelElementCount("REPERTORIUM", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "REPERTORIUM")
				_aapRepertorium.aafXMLLoad(xmlDoc, xmlRoot, 0)
			End If
			' The shortcut loader is called without an index. This matches the save side, which
			' writes one ELEMENT per shortcut instead of a single one.
			If xmlDoc.aafGet1LevelElementCount("SKROTY_KLAWIATUROWE", xmlElement) > 0 Then
				xmlRoot = xmlDoc.aafGetElement(xmlElement, 0, "SKROTY_KLAWIATUROWE")
				'--| Obsługa skrótów klawiaturowych
				_aapSkrotyKlawiaturowe.aafXMLLoad(xmlDoc, xmlRoot)
			End If
		End If
		' Reached only when no exception was raised above. The True result does not depend on how
		' many sections were found.
		aapInitOK = True
		aafXMLLoadParams = True
	End Function
	'------------------------------------------------------------------------------
	Private Function aafXMLSaveParams() As clsXml
		aafXMLSaveParams = New clsXml(aapAplikacja.aapNazwa, _mIDS_XmlKlasa, _mIDS_XmlKategoria, "200801")
		Dim intCount As Integer
		' All section elements are created by this document, so they can be nested in each other
		' and written into it.
		Dim xmlDoc As New clsXml(aapAplikacja.aapNazwa, _mIDS_XmlKlasa, _mIDS_XmlKategoria, "200801")
		Dim xmlMainElement As Xml.XmlNode
		Dim xmlElement As Xml.XmlNode
		Dim xmlElementParams As Xml.XmlNode
		'--| 1 - Root
		xmlElement = xmlDoc.CreateElement(_mIDS_XmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("KWOTA_PLN")
		' Every section has the layout NAME containing one ELEMENT, and the settings object fills
		' the ELEMENT node. The section names used here must be the same as the ones
		' aafXMLLoadParams looks for, or saved values are not read back.
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapRozwiniecieKwotaPLN.aafXMLSave(xmlDoc, xmlElementParams)
		' The filled ELEMENT is appended to its section, and then the section to PARAMETRY.
		' Sections come out in the order of these blocks, but loading finds them by name, so the
		' order does not matter for reading.
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("KWOTA_USD")
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapRozwiniecieKwotaUSD.aafXMLSave(xmlDoc, xmlElementParams)
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("KWOTA_EUR")
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapRozwiniecieKwotaEUR.aafXMLSave(xmlDoc, xmlElementParams)
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("KWOTA_CHF")
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapRozwiniecieKwotaCHF.aafXMLSave(xmlDoc, xmlElementParams)
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("LICZBA")
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapRozwiniecieLiczba.aafXMLSave(xmlDoc, xmlElementParams)
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("POWIERZCHNIA")
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapRozwinieciePowierzchnia.aafXMLSave(xmlDoc, xmlElementParams)
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("OBSZAR")
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapRozwiniecieObszar.aafXMLSave(xmlDoc, xmlElementParams)
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("KUBATURA")
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapRozwiniecieKubatura.aafXMLSave(xmlDoc, xmlElementParams)
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("NR_DZIALKI")
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapRozwiniecieNrDzialki.aafXMLSave(xmlDoc, xmlElementParams)
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("ULAMEK")
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapRozwiniecieUlamek.aafXMLSave(xmlDoc, xmlElementParams)
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("PROCENT")
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapRozwiniecieProcent.aafXMLSave(xmlDoc, xmlElementParams)
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("DATA")
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapRozwiniecieData.aafXMLSave(xmlDoc, xmlElementParams)
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("PKD")
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapRozwinieciePKD.aafXMLSave(xmlDoc, xmlElementParams)
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("KODY_POCZT")
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapRozwiniecieKodyPocztowe.aafXMLSave(xmlDoc, xmlElementParams)
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("KSIEGA_WIECZYSTA")
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapRozwiniecieKsiegaWieczysta.aafXMLSave(xmlDoc, xmlElementParams)
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("WYKRESLENIE")
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapWykreslenie.aafXMLSave(xmlDoc, xmlElementParams)
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("WYSZUKIWANIE")
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapWyszukiwanie.aafXMLSave(xmlDoc, xmlElementParams)
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("PARAGRAFY")
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapParagrafy.aafXMLSave(xmlDoc, xmlElementParams)
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("INNE")
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapInne.aafXMLSave(xmlDoc, xmlElementParams)
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		'---------------------------------
		xmlMainElement = xmlDoc.CreateElement("REPERTORIUM")
		xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
		_aapRepertorium.aafXMLSave(xmlDoc, xmlElementParams)
		xmlMainElement.AppendChild(xmlElementParams)
		xmlElement.AppendChild(xmlMainElement)
		' The shortcut section gets one ELEMENT per shortcut, for indexes 0 to Count - 1. With
		' zero shortcuts the loop does not run, and an empty SKROTY_KLAWIATUROWE element is still
		' written.
		xmlMainElement = xmlDoc.CreateElement("SKROTY_KLAWIATUROWE")
		For intCount = 0 To _aapSkrotyKlawiaturowe.Count - 1
			xmlElementParams = xmlDoc.CreateElement(_mIDS_XmlElement)
			'--------------
			_aapSkrotyKlawiaturowe(intCount).aafXMLSave(xmlDoc, xmlElementParams)
			xmlMainElement.AppendChild(xmlElementParams)
		Next
		' Appended after the loop, so the section is added once whatever the number of shortcuts.
		xmlElement.AppendChild(xmlMainElement)
		'-----------------------
		xmlDoc.aafXmlWrite(xmlElement, Me, _mIDS_XmlElement)
		' aafXMLSave reads PARAMETRY from this document's root. Within this method, xmlElement is
		' only created and never appended to the root, so the aafXmlWrite call above is what has
		' to put it there.
		aafXMLSaveParams = xmlDoc
	End Function
End Class
