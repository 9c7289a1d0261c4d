''' <summary>
''' Runs against the site that the README's start command serves.
''' </summary>
Public Class GuestPageTests

    Private Const PageAddress As String = "http://127.0.0.1:8080/guest.aspx"

    <Fact>
    Public Sub ServesThePageAndAnswersItsPostback()
        ' WebClient throws on any answer but a success, so reaching the asserts means 200.
        Using client As New System.Net.WebClient()
            Dim page As String = client.DownloadString(PageAddress)
            Assert.Contains("This is the guest page.", page)
            Assert.Contains("<form method=""post"" action=""guest.aspx""", page)
            Dim viewState As String = System.Text.RegularExpressions.Regex.Match(page, "id=""__VIEWSTATE"" value=""([^""]*)""").Groups(1).Value
            Assert.NotEmpty(viewState)

            Dim form As New System.Collections.Specialized.NameValueCollection()
            form.Add("__VIEWSTATE", viewState)
            Dim answer As String = System.Text.Encoding.UTF8.GetString(client.UploadValues(PageAddress, form))
            Assert.Contains("This is the guest page.", answer)
        End Using
    End Sub

End Class
