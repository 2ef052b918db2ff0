' Sends one text message to up to ten phone numbers through a Twilio-style REST Messages endpoint.
' The account id, key, sender and recipients come from user-level environment variables, and the
' base address comes from app settings. One HttpClient with a Basic authorization header posts a
' form-encoded To/From/Body request for each recipient, one after another. Rejections and
' exceptions are shown in message boxes instead of being thrown, so the returned Task always
' completes normally.
Imports System.Net
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Text
Imports System.Threading.Tasks

Public Class SMS
    Public Shared Async Function Send(ByVal SendMessage As String) As Task
        Try
            ' Secure your keys in environment variables or Azure config
            Dim twilioAuthSid As String = Environment.GetEnvironmentVariable("MY_AUTH_SID", EnvironmentVariableTarget.User)
            ' GetEnvironmentVariable returns Nothing for an unset variable; an unset sender makes
            ' FromPhone.Trim throw inside the loop, which lands in the Catch below.
            Dim twilioApiKey As String = Environment.GetEnvironmentVariable("MY_API_KEY", EnvironmentVariableTarget.User)
            Dim FromPhone As String = Environment.GetEnvironmentVariable("MY_FROM_PHONE", EnvironmentVariableTarget.User)
            ' Declared with upper bound 9, so it holds ten slots, indices 0 to 9.
            Dim ToPhone(9) As String
            ToPhone(0) = Environment.GetEnvironmentVariable("MY_TO_PHONE1", EnvironmentVariableTarget.User)
            ToPhone(1) = Environment.GetEnvironmentVariable("MY_TO_PHONE2", EnvironmentVariableTarget.User)
            ToPhone(2) = Environment.GetEnvironmentVariable("MY_TO_PHONE3", EnvironmentVariableTarget.User)
            ToPhone(3) = Environment.GetEnvironmentVariable("MY_TO_PHONE4", EnvironmentVariableTarget.User)
            ToPhone(4) = Environment.GetEnvironmentVariable("MY_TO_PHONE5", EnvironmentVariableTarget.User)
            ToPhone(5) = Environment.GetEnvironmentVariable("MY_TO_PHONE6", EnvironmentVariableTarget.User)
            ToPhone(6) = Environment.GetEnvironmentVariable("MY_TO_PHONE7", EnvironmentVariableTarget.User)
            ToPhone(7) = Environment.GetEnvironmentVariable("MY_TO_PHONE8", EnvironmentVariableTarget.User)
            ToPhone(8) = Environment.GetEnvironmentVariable("MY_TO_PHONE9", EnvironmentVariableTarget.User)
            ToPhone(9) = Environment.GetEnvironmentVariable("MY_TO_PHONE10", EnvironmentVariableTarget.User)

            ' The service address is the SmsServiceAddress app setting (App.config), this machine for runs and tests.
            Dim url As String = $"{System.Configuration.ConfigurationManager.AppSettings("SmsServiceAddress")}/2010-04-01/Accounts/{twilioAuthSid}/Messages.json"
            ' Basic credentials are Base64 of "sid:key"; ASCII encoding turns any non-ASCII
            ' character into '?'.
            Dim credentials As String = Convert.ToBase64String(Encoding.ASCII.GetBytes($"{twilioAuthSid}:{twilioApiKey}"))

            Using client As New HttpClient()
                client.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Basic", credentials)

                For Each number As String In ToPhone
                    ' In VB, Nothing = "" is True, so an unset variable also ends the loop; with
                    ' PHONE1 and PHONE2 set, PHONE3 unset and PHONE4 set, only two messages go
                    ' out.
                    If number = "" Then Exit For 'first blank phone
                    ' "1 (555) 123-4567" becomes "+15551234567"; dots and tabs are not stripped.
                    Dim PhoneNumber = "+" & number.Trim.Replace(" ", "").Replace("-", "").Replace("(", "").Replace(")", "")

                    Dim formData As New List(Of KeyValuePair(Of String, String))()
                    'FromPhone must start with "+1" because that is the phone number that was bought from twilio.
                    formData.Add(New KeyValuePair(Of String, String)("To", PhoneNumber))
                    ' The plus is prepended, so the stored sender number must omit it.
                    formData.Add(New KeyValuePair(Of String, String)("From", "+" & FromPhone.Trim))
                    formData.Add(New KeyValuePair(Of String, String)("Body", SendMessage))

                    Dim content As New FormUrlEncodedContent(formData)
                    ' Each post is awaited before the next, and a thrown error skips all remaining
                    ' recipients.
                    Dim response As HttpResponseMessage = Await client.PostAsync(url, content)

                    ' A non-2xx reply is reported and the loop moves on to the next number.
                    If Not response.IsSuccessStatusCode Then
                        Dim errorContent As String = Await response.Content.ReadAsStringAsync()
                        MessageBox.Show("Error Sending SMS to " & PhoneNumber & " - " & CInt(response.StatusCode).ToString() & " " & errorContent)
                    End If
                Next
            End Using
        Catch ex As Exception
            MessageBox.Show("Error Sending SMS - " & ex.Message)
        End Try
    End Function
End Class
