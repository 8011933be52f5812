' Runs a guided first-run setup for a Marktplaats account in the embedded browser and routes three
' ribbon buttons to shared commands. The setup logs the browser out, waits for the user to log in
' by hand, and records the account. It then checks the user id, resets the runner view with the
' account's plugin, and synchronizes templates. It ends either by scheduling tasks or, in wizard
' mode, by backing up the database. Every step awaits one cancellation token, which is created at
' the start and shared with Runner.
Imports System.Xml.Linq
Imports PluginFrameWork
Imports PluginFrameWork.Ads
Imports System.IO
Imports System.Threading
Imports Core
Imports DevExpress.Utils.Drawing
Imports Engine
Imports PluginFrameWork.ExtensionMethods
Imports System.Drawing.Imaging
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports PluginFrameWork.Ads.Statistics
Imports System.Threading.Tasks
Imports HtmlAgilityPack


Partial Public Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Returns False when a step throws, because the catch below returns False, or when the user id
    ''' is "0".
    ''' </summary>
    Public Async Function ZeroConfigScrapeMarktplaats(loginCallback As Action(Of Boolean)) As Task(Of Boolean)
        Try
            SetVisiblePage(BrowserTabStrip, False)
            iStop.Enabled = True
            ' A new token source is made for each run, and its token is given to Runner, so the
            ' steps below all observe the same token.
            CancelToken = New CancellationTokenSource()
            Runner.CancelToken = CancelToken.Token

            ' The homepage must be loaded first so that the logout link the script clicks exists
            ' in the page.
            Await New Core.NavigationAsync.Navigation(Browser2, CancelToken.Token).NavigateAsync("http://www.marktplaats.nl", CancelToken.Token, "", Nothing)

            'logout
            Await Browser2.ExecuteJavascriptWithResult(New XComment("document.querySelector(""a[data-role='mymp-logout']"").click(); ").Value, False, CancelToken.Token.CreateChild(60000))

            ' The fixed pause gives the logout time to complete before the login page is
            ' requested.
            Await Task.Delay(3000)

            'wait for login
            Dim Nav = New Core.NavigationAsync.Navigation(Browser2, Runner.CancelToken)
            Dim wasLoggedOut As Boolean
            Dim accountName As String
            Browser2.DefineJavascriptCallback("LoginCallback")
            Nav.Navigate("http://www.marktplaats.nl/account/login.html")
            ' The JavaScript callback fires during this wait only while wasLoggedOut is True.
            Await Nav.WaitForFinishAsync(CancelToken.Token, "account/login.html", Sub(x) If wasLoggedOut Then Browser2.InvokeJavascriptCallBack("LoginCallback")).Log()

            ' This tells the caller that the login page is ready for the user.
            loginCallback(True)
            Dim account As Account = Nothing
            ' The loop repeats while the header login element still reads "Inloggen". On each pass
            ' it waits for another navigation and rereads the account name. It exits once the name
            ' is Nothing or anything other than "Inloggen".
            Do While (Await Nav.ExecuteJavascriptWithResult(New XComment("document.querySelector(""[data-role=mymp-login]"").textContent").Trim(), True, Runner.CancelToken)).Trim.Equals("Inloggen")
                Await Nav.WaitForFinishAsync(CancelToken.Token, "", Nothing)
                Await Task.Delay(2000)
                ' The account name is read from the second span inside the login element.
                accountName = Await Nav.ExecuteJavascriptWithResult(New XComment("document.querySelectorAll(""[data-role=mymp-login] span"")[1].textContent").Trim(), False, Runner.CancelToken)
                account = New Account With {.Name = accountName, .Plugin = "Marktplaats"}
                If accountName Is Nothing OrElse Not accountName.Equals("Inloggen") Then Exit Do
            Loop

            'wait for sec page
            Dim securityPage = True
            ' This loop keeps waiting for navigations while the form header contains
            ' "Beveiliging". A missing header yields Nothing, which ends the loop.
            While securityPage
                Dim PageTitles = Await Nav.ExecuteJavascriptWithResult(New XComment("document.querySelector("".mp-Form-group-header"").textContent").Trim(), False, Runner.CancelToken)
                Select Case True
                    Case PageTitles IsNot Nothing AndAlso PageTitles.Contains("Beveiliging")
                        Await Nav.WaitForFinishAsync(CancelToken.Token, "", Nothing)
                        securityPage = True
                    Case Else
                        securityPage = False
                End Select
            End While


            ' In wizard mode, BarButtonItem12's click handler runs here with no sender or
            ' arguments.
            If _startWizardCommandLine Then
                Me.BarButtonItem12_ItemClick(Nothing, Nothing)
            End If

            'create account
            If Engine.Database.DatabaseController.GetAccounts(0).FirstOrDefault(Function(x) x.Plugin = account.Plugin AndAlso x.Name = account.Name) Is Nothing Then
                ' The account is added only if no stored account has the same Plugin and Name, so
                ' running the setup again creates no duplicate.
                Engine.Database.DatabaseController.AddAccount(account)
            End If

            ' This injects the GetUserId helper into the page so that the next call can invoke it
            ' by name.
            Await Browser2.ExecuteJavascriptWithResult(Core.NavigationAsync.Marktplaats.Helpers.GetUserId(), True, CancelToken.Token)

            Dim userId = Await Browser2.ExecuteJavascriptWithResult("GetUserId()", True, CancelToken.Token)
            ' Returning here still runs the Finally block, which disables the stop button.
            If userId.Equals("0") Then Return False 'we probably still have to login


            SetVisiblePage(BrowserTabStrip, False)

            Await Runner.ResetView(Engine.Plugins.CreateInstance(account.Plugin, Browser2))

            ' The importer logs out and is disposed. The StatusBar form is created and disposed at
            ' once without being shown.
            Using Importer As New MarktplaatsImporter(Browser2, Runner.CancelToken)
                Await Importer.Logout()

                Using mForm As New StatusBar
                End Using
            End Using

            Dim templates As List(Of Template) = Engine.Database.DatabaseController.GetTemplates()
            Synchronize.SynchronizeGroupItems(templates, False, Nothing, "")

            ' A normal run schedules tasks. A wizard run instead shows "Klaar", backs up the
            ' database and refreshes the UI.
            If Not _startWizardCommandLine Then
                CreateScheduledTasks(account, True, False)
                CreateDeleteDuplicateScheduledTask(account)
            Else
                MsgBox("Klaar")
                Try
                    ' Date parts are appended without padding, so month 1 with day 12 and month 11
                    ' with day 2 both produce "112". Any copy failure, such as an existing target
                    ' file, is ignored.
                    File.Copy(Engine.Database.DatabaseController.DatabaseFile(), Engine.Database.DatabaseController.DatabaseFile() & ".wizard" & Date.Now.Year & Date.Now.Month & Date.Now.Day & Date.Now.Hour & Date.Now.Minute & ".db")
                Catch ex As Exception

                End Try

                RefreshUiAfterDatabaseOpen()
            End If
        Catch ex As Exception
            ' Any exception from a step ends the setup with False.
            Return False
        Finally
            iStop.Enabled = False
        End Try

        ' True is reached only when every step above completes without an exception or the early
        ' "0" return.
        Return True
    End Function

    Private Async Sub iImportAd_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles iImportAd.ItemClick
        ' Each ribbon handler passes its command to ButtonClicked and awaits the resulting task
        ' through Log.
        Await ButtonClicked(Commands.ImportAd).Log()
    End Sub

    Private Async Sub iExportAd_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles iExportAd.ItemClick
        Await ButtonClicked(Commands.ExportAd).Log()
    End Sub

    Private Async Sub iExtractTemplateFromAd_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles iExtractTemplateFromAd.ItemClick
        Await ButtonClicked(Commands.ExtractTemplateFromAd).Log()
    End Sub
End Class
