Imports System.Collections.Specialized
Imports System.Globalization
Imports System.Net
Imports Engine
Imports Engine.Database
Imports Newtonsoft.Json
Imports NLog

''' <summary>
''' Licence-side helpers for the program and the plug-ins: the licence holder's name, the daily
''' placement limit, telemetry, the placing report and ads sent from the Lorvimex app.
''' </summary>
Public Class Lorvimex
    Private Shared ReadOnly _log As Logger = LogManager.GetCurrentClassLogger()

    ''' <summary>
    ''' The name in the stored, verified licence; "Free key" marks a free licence. Nothing when the
    ''' database holds no valid licence.
    ''' </summary>
    Public Shared Function GetLorvimexUsername() As String
        Dim license = DatabaseController.GetLicenseFromDatabase()
        If license Is Nothing Then Return Nothing
        Return license.Terms.Name
    End Function

    ''' <summary>
    ''' Posts one event to the telemetry server named by the global setting "telemetryurl". With
    ''' inBackground the post runs on the thread pool; the crash handler passes False so the post
    ''' ends before the program does. A failed post is only logged.
    ''' </summary>
    Public Shared Sub SendTelemetry(category As String, action As String, label As String, inBackground As Boolean)
        Dim post = Sub()
                       Try
                           Dim values As New NameValueCollection From {
                               {"category", category},
                               {"action", action},
                               {"label", label},
                               {"databaseid", DatabaseController.GetGlobalSetting("databaseid", "")}
                           }
                           Using client As New WebClient()
                               client.Proxy = Nothing
                               client.UploadValues(DatabaseController.GetGlobalSetting("telemetryurl", "http://127.0.0.1/telemetry.php"), values)
                           End Using
                       Catch ex As Exception
                           _log.Debug("Telemetry not sent: {0}", ex.Message)
                       End Try
                   End Sub
        If inBackground Then
            Task.Run(post)
        Else
            post()
        End If
    End Sub

    ''' <summary>
    ''' Once a day, e-mails the placing results of the last day to the address in the profile
    ''' setting "raportemail" (saved by the report e-mail box). Nothing is sent without an address
    ''' or when no ad was placed; the day of the last report is kept in "lastraport".
    ''' </summary>
    Public Shared Sub SendRapport()
        Dim email = DatabaseController.GetSetting("raportemail", "", False)
        Dim today = Date.Today.ToString("yyyyMMdd", CultureInfo.InvariantCulture)
        If String.IsNullOrEmpty(email) OrElse DatabaseController.GetSetting("lastraport", "", False) = today Then Return

        Dim adLogs = DatabaseController.GetPlaceLogs(1).SelectMany(Function(x) x.AdLogs).ToList()
        If adLogs.Count = 0 Then Return

        Dim body As New Text.StringBuilder()
        For Each plugin In adLogs.GroupBy(Function(x) x.Plugin)
            body.AppendLine($"{plugin.Key}: {plugin.Count(Function(x) x.Status)} geplaatst, {plugin.Count(Function(x) Not x.Status)} mislukt")
        Next
        For Each failed In adLogs.Where(Function(x) Not x.Status)
            body.AppendLine($"{failed.Plugin} - {failed.GroupName} - {failed.Template}: {failed.Message}")
        Next
        Common.SendEmail("Lorvimex", email, $"Lorvimex rapport {Date.Today:dd-MM-yyyy}", body.ToString())
        DatabaseController.SaveSetting("lastraport", today, False)
    End Sub

    ''' <summary>
    ''' Fetches the ads sent from the Lorvimex app for this licence (global setting "appadsurl") and
    ''' adds each verified one as a template. progress gets (number, total) per ad. Returns the
    ''' number of templates added; an unreachable server gives an empty reply and so 0.
    ''' </summary>
    Public Shared Function GetAd(progress As Action(Of Integer, Integer)) As Integer
        Dim license = DatabaseController.GetLicenseFromDatabase()
        If license Is Nothing Then Return 0
        Dim url = DatabaseController.GetGlobalSetting("appadsurl", "http://127.0.0.1/app/ads.php")
        Dim json = WebHelper.GetWebResponse($"{url}?key={license.Terms.Key}")
        If String.IsNullOrEmpty(json) Then
            _log.Warn("No ads received from {0}", url)
            Return 0
        End If

        Dim messages = JsonConvert.DeserializeObject(Of List(Of AdMessage))(json)
        Dim added = 0
        For i = 0 To messages.Count - 1
            progress?.Invoke(i + 1, messages.Count)
            If Not messages(i).Verify() Then Continue For
            Dim ad = messages(i).Ad
            Dim template As New PluginFrameWork.Ads.Template With {.Title = ad.Title, .Description = ad.Description, .Price = ad.Price}
            For Each image As String In ad.Images
                template.Images.Add(DatabaseController.SaveImage(Convert.FromBase64String(image)))
            Next
            DatabaseController.AddTemplate(template)
            added += 1
        Next
        Return added
    End Function

    ''' <summary>
    ''' The number of ads a plug-in placed today, kept per licence in the setting
    ''' "{plugin}_dailyplacecount" as "yyyyMMdd:count"; a stored day other than today counts 0.
    ''' </summary>
    Public Class DailyPlaceLimit
        Private ReadOnly _settingName As String
        Private ReadOnly _licensedDailyAdds As Integer

        Public Sub New(pluginName As String, licensedDailyAdds As Integer)
            _settingName = $"{pluginName}_dailyplacecount"
            _licensedDailyAdds = licensedDailyAdds
        End Sub

        Private Function CountToday() As Integer
            Dim parts = DatabaseController.GetSetting(_settingName, "", True).Split(":"c)
            If parts.Length = 2 AndAlso parts(0) = Date.Today.ToString("yyyyMMdd", CultureInfo.InvariantCulture) Then Return CInt(parts(1))
            Return 0
        End Function

        ''' <summary>True once today's count has reached the licensed number.</summary>
        Public Function Expired() As Boolean
            Return CountToday() >= _licensedDailyAdds
        End Function

        Public Sub Increase()
            DatabaseController.SaveSetting(_settingName, $"{Date.Today.ToString("yyyyMMdd", CultureInfo.InvariantCulture)}:{CountToday() + 1}", True)
        End Sub
    End Class
End Class
