' Models one software entry returned as JSON by a web service, together with a nested type for
' update records. GetSoftware downloads the whole software list from the configured URL and
' returns the first entry whose id matches. It returns Nothing when no entry matches or reading
' the response fails.
Imports Newtonsoft.Json
Namespace WebService
Public Class c_SolderaWebservice
    ''' <summary>
    ''' An environment variable overrides the built-in base URL. The value is read once, when the
    ''' class is first used.
    ''' </summary>
    Public Shared WebServiceUrl As String = If(Environment.GetEnvironmentVariable("CYNOVAN_WEBSERVICE_URL"), "https://webservice.example/psp/")
End Class
Public Class c_Software
    Public Shared WebServiceUrl As String = c_SolderaWebservice.WebServiceUrl & "software"
    ''' <summary>
    ''' This is untyped, so any JSON id (number or string) is accepted, and it is matched by its
    ''' ToString text.
    ''' </summary>
    Public Property id
    Public Property name As Dictionary(Of String, String)
    Public Property description As Dictionary(Of String, String)
    Public Property url As String
    Public Property update
    Public Property version As String
    ''' <summary>
    ''' These map the hyphenated JSON keys, which are not valid VB property names.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty(PropertyName:="update-dev")>
    Public Property updateDev
    <Newtonsoft.Json.JsonProperty(PropertyName:="version-dev")>
    Public Property versionDev As String
    Public Shared Function GetSoftware(id As String) As c_Software
        Dim req As System.Net.WebRequest
        Dim res As System.Net.HttpWebResponse
        req = System.Net.WebRequest.Create(WebServiceUrl)
        ' The request and response happen outside the Try, so network errors reach the caller,
        ' while parsing errors only yield Nothing.
        res = req.GetResponse()
        Dim r As c_Software = Nothing
        Try
            Using stream = res.GetResponseStream
                Using reader = New IO.StreamReader(stream)
                    Dim ret = Newtonsoft.Json.JsonConvert.DeserializeObject(Of c_Software())(reader.ReadToEnd)
                    For Each d In ret

                        ' The match is by exact, case-sensitive string equality. For example, a
                        ' numeric id 7 matches only "7".
                        If d.id.ToString.Equals(id) Then
                            r = d
                            Exit For
                        End If
                    Next

                    reader.Close()
                End Using
                stream.Close()
            End Using
            res.Close()
        Catch ex As Exception

        End Try

        Return r
    End Function
    Public Overrides Function ToString() As String
        ' The display text is always the "de" entry of name, and the lookup throws if that key is
        ' absent.
        Return name.Item("de")
    End Function

    Class SoftwareUpdate
        Public Property [date] As Date
        Public Property target As String
        Public Property version As String
        Public Property description As Dictionary(Of String, String)
        Public Property hash As String
        Public Property filename As String
        Public Property filedata As String
    End Class
End Class
End Namespace
