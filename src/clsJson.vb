''' <summary>
''' Zamienia odpowiedź JSON webserwisu na dokument XML: klucze stają się elementami, wartości ich
''' tekstem, a tablica powtórzonymi elementami o nazwie klucza. Pusta odpowiedź daje pusty dokument.
''' </summary>
Friend Class clsJson

    Friend Function aafParse(ByVal strJson As String) As Xml.XmlDocument
        If IsNothing(strJson) OrElse strJson.Trim.Length = 0 Then Return New Xml.XmlDocument
        Return Newtonsoft.Json.JsonConvert.DeserializeXmlNode(strJson, "JSON")
    End Function

End Class
