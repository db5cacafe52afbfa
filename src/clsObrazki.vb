Imports System.IO
Imports System.Drawing
Imports System.Reflection
Imports System.Drawing.Image

''' <summary>
''' Loads images and icons embedded in this assembly.
''' </summary>
Public Class clsObrazki

#Region "Zasoby"

    Public Enum enuIDTyp
        Program_16_Ikona
        Program_64_Ikona
        Pasek_Logo
        Pasek_21_ZwinRozwin
        Pasek_21_ZwinRozwinHover
        Pasek_21_Zakoncz
        Pasek_21_ZakonczHover
        Pasek_21_Krn
        Pasek_21_KrnHover
        Pasek_21_RinWarszawa
        Pasek_21_RinWarszawaHover
        Pasek_21_KalkulatorRejenta
        Pasek_21_KalkulatorRejentaHover
        Pasek_21_EdytorAktow
        Pasek_21_EdytorAktowHover
        Rss_32_StrzalkaD
        Rss_32_StrzalkaG

        Rss_64_wykrzyknik
        Tray_16_KoniecPracy
        Tray_16_Przywroc
        sidebar_tekstura

        Tooltip_16_Blad
        Tooltip_16_Info
        Tooltip_16_Ostrzezenie
        Toolbar_32_Anuluj
        Toolbar_32_Ok
        Toolbar_32_Dodaj
        Toolbar_32_Drukuj


        Toolbar_16_ScrollbarL
        Toolbar_16_ScrollbarR
        Toolbar_16_Del
    End Enum

    ''' <summary>
    ''' The resource name is built from the enum member's name: Pasek_Logo gives
    ''' "PelbeTor.Pasek_Logo.png". Renaming a member requires renaming the embedded file, and
    ''' only member names are used, never their numeric values.
    ''' </summary>
    Friend Shared Function aafGetImage(ByVal intIDTyp As clsObrazki.enuIDTyp, Optional ByVal strPlikRozszerzenie As String = "png") As Image

        Return aafGetImageFromResource(intIDTyp.ToString & "." & strPlikRozszerzenie)

    End Function

    Friend Shared Function aafGetIconFromResource(ByVal ResFileName As String) As Icon

        Dim objICO As Icon
        Dim asmThisApp As Assembly
        asmThisApp = Assembly.GetExecutingAssembly()
        ' Embedded resource names carry the "PelbeTor." prefix and must match exactly,
        ' including case.
        ResFileName = "PelbeTor." & ResFileName
        ' A missing resource yields Nothing here, and the Icon constructor then throws.
        Dim objStream As IO.Stream = asmThisApp.GetManifestResourceStream(ResFileName)
        objICO = New Icon(objStream)
        objStream.Close()
        Return objICO

    End Function

    Friend Shared Function aafGetImageFromResource(ByVal ResFileName As String) As Image
        Dim objBMP As Image

        Dim asmThisApp As Assembly
        asmThisApp = Assembly.GetExecutingAssembly()
        ResFileName = "PelbeTor." & ResFileName
        ' A missing resource yields Nothing here, and FromStream then throws.
        Dim objStream As IO.Stream = asmThisApp.GetManifestResourceStream(ResFileName)
        ' The image reads from its stream for as long as it lives, so it gets its own copy.
        Dim objKopia As New MemoryStream()
        objStream.CopyTo(objKopia)
        objKopia.Position = 0
        objBMP = FromStream(objKopia)
        objStream.Close()
        Return objBMP
    End Function


#End Region

End Class
