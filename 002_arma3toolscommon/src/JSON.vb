Public Class JSON

    ''' <summary>
    ''' The text decoded by Newtonsoft.Json: objects and arrays come back as JObject and JArray.
    ''' </summary>
    Public Shared Function decode(ByVal text As String) As Object
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(text)
    End Function

End Class
