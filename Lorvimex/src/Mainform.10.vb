' Runs a guided first-run tour over the main form. Each step places the Wizard hint next to a
' control, shows it, and awaits a TaskCompletionSource that a temporarily attached event handler
' completes when the user performs the requested action. Steps run strictly in order because each
' Await resumes only after its event fires, and each handler is detached in a Finally so one
' step's click cannot complete a later step. A single CancellationTokenSource, also handed to
' Engine.Runner, cancels whichever step is pending. The outer Catch swallows that exception, and
' the Finally restores the buttons, the grid and the hint.
Imports System.Threading
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking2010.Views
Imports DevExpress.XtraBars.Localization
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Filtering.Templates
Imports DevExpress.XtraNavBar
Imports Engine
Imports Engine.Runner
Imports HtmlAgilityPack
Imports ICSharpCode.SharpZipLib
Imports NLog
Imports PluginFrameWork
Imports PluginFrameWork.Ads

Partial Public Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Runs the first-run tour one step at a time. Each step shows the hint, waits for the matching
    ''' action and then moves on. It always returns True, whether the tour finished, was cancelled or
    ''' failed.
    ''' </summary>
    Private Async Function StartWizard() As Task(Of Boolean)
        ' When the tour is suppressed through the command-line flag, no token, handler or control
        ' state is touched, so the Finally cleanup is not needed either.
        If _startWizardCommandLine Then Return True

        ' A fresh source is created on every run and shared with Engine.Runner, so cancelling it
        ' ends the pending tour step and whatever the engine observes through the same token.
        CancelToken = New Threading.CancellationTokenSource()
        Engine.Runner.CancelToken = CancelToken.Token

        Try
            Dim linkHandler As NavBarLinkEventHandler
            Dim clickHandler As ItemClickEventHandler
            Dim link As BarItemLink
            Dim pos As Point
            Dim rc As Rectangle
            Dim clientRect As Rectangle
            Dim textSize As Size

            Dim view = Chromium.ChromiumEngine.GetView("default")
            iStop.Enabled = True
            Dim font = Wizard.Appearance.Font
            Dim sp As New DevExpress.Utils.SuperToolTip
            Dim args As New DevExpress.Utils.SuperToolTipSetupArgs
            Dim args1 As New DevExpress.Utils.ToolTipControllerShowEventArgs
            ' The maximum delay stops tooltips from hiding on their own while the user reads a
            ' step. The same value is set again at the start of later regions.
            ToolTipController1.AutoPopDelay = Integer.MaxValue
            ribbonControl.ToolTipController = New CustomToolTipController()
            With Wizard
                .TargetElement = Me
                .Properties.Location = ContentAlignment.TopLeft
            End With
            ' True when at least one returned account is marked IsDefault. In that case the
            ' account-creation waits are skipped and the tour starts at the advertisement steps.
            Dim hasAccount = Engine.Database.DatabaseController.GetAccounts(0).Where(Function(k) k.IsDefault).Count() <> 0

            ribbonControl.SelectedPage = homeRibbonPage

            Dim tcs1 = New TaskCompletionSource(Of Boolean)
            ' Disposing each registration when its Using ends unhooks the cancel callback, so a
            ' later cancellation cannot reach a TaskCompletionSource that has already finished.
            Using registration1 = CancelToken.Token.Register(Sub() tcs1.TrySetCanceled())

                If Not hasAccount Then
                    'de wizard inschakelen
                    linkHandler = New NavBarLinkEventHandler(Sub(snd, ea) tcs1.TrySetResult(True))
                    AddHandler navBarControl.LinkClicked, linkHandler

                    ' ScreenBounds are in screen coordinates, and RectangleToClient converts them
                    ' to this form's client space, which is where the hint offset is measured.
                    rc = navItemAccount.Links(0).ScreenBounds()
                    clientRect = RectangleToClient(rc)
                    pos = clientRect.Location
                    Wizard.Properties.Text = "U moet eerst een account aanmaken" & vbCrLf & "Klik hier links op 'Accounts' om naar het accountsscherm te gaan"
                    Wizard.Visible = True

                    Dim loc As Point = homeRibbonPage.PageInfo.Bounds.Location

                    textSize = TextRenderer.MeasureText(Wizard.Properties.Text, font)
                    ' The hint goes to the right of the link and 30 pixels lower. For example, a
                    ' link at client (10, 200) with width 120 and text 300 wide gives an offset of
                    ' (10+120+150, 230) = (280, 230). The half text width uses integer division.
                    Wizard.Properties.Offset = New Point(pos.X + rc.Width + textSize.Width \ 2, pos.Y + 30)

                    Try
                        ' Await resumes on the UI thread in a WinForms app, so the form's controls
                        ' can be touched directly after each step completes.
                        Await tcs1.Task.Log()
                    Catch ex As Exception
                        ' The rethrow lets the Finally detach the handler and then passes the
                        ' exception to the outer Catch, which ends the whole tour.
                        Throw
                    Finally
                        RemoveHandler navBarControl.LinkClicked, linkHandler
                    End Try
                    Wizard.Visible = False
                End If

                ToolTipController1.AutoPopDelay = Integer.MaxValue

#Region "Nieuw Account"
                link = iAdd.Links(0)
                rc = link.ScreenBounds
                clientRect = RectangleToClient(rc)
                pos = clientRect.Location
                Wizard.Properties.Text = "Nieuw account toevoegen:" & vbCrLf &
                                               "Klik op de plusknop om een account toe te voegen van de advertentiesite." & vbCrLf &
                                               "Voeg nu uw Marktplaats account toe."

                textSize = TextRenderer.MeasureText(Wizard.Properties.Text, font)
                Wizard.Properties.Offset = New Point(pos.X + rc.Width + textSize.Width \ 2, pos.Y + 30)
                Wizard.Visible = True

                Dim tcs2 = New TaskCompletionSource(Of Boolean)
                ' This registration stays active until almost the end of the method. The lambda
                ' captures the variable tcs2, not its current object, so cancellation also reaches
                ' each new TaskCompletionSource assigned to tcs2 in later steps.
                Using registration2 = CancelToken.Token.Register(Sub() tcs2.TrySetCanceled())

                    If Not hasAccount Then
                        clickHandler = New ItemClickEventHandler(Sub(snd, ea) tcs2.TrySetResult(True))
                        AddHandler iAdd.ItemClick, clickHandler
                        Try
                            Await tcs2.Task.Log()
                        Catch ex As Exception
                            Throw
                        Finally
                            RemoveHandler iAdd.ItemClick, clickHandler
                        End Try

                        Wizard.Visible = True
                        ' SelectCategoryInAuction runs on a pool thread. The token only stops it
                        ' from starting if cancellation has already happened, and the Await keeps
                        ' the tour from moving on until it finishes.
                        Await Task.Run(Function() SelectCategoryInAuction(), CancelToken.Token).Log()
                    End If
#End Region

#Region "Advertentietekst"
                    Dim tcs3 = New TaskCompletionSource(Of Boolean)
                    linkHandler = New NavBarLinkEventHandler(Sub(snd, ea)
                                                                 Dim item1 = DirectCast(ea.Link.Item, NavBarItem)
                                                                 tcs3.TrySetResult(True)
                                                             End Sub)
                    AddHandler navBarControl.LinkClicked, linkHandler

                    rc = navItemTemplate.Links(0).ScreenBounds()
                    clientRect = RectangleToClient(rc)
                    pos = clientRect.Location

                    Wizard.Properties.Text = "We beginnen met het maken van een advertentie" & vbCrLf &
                                             "Klik hier links op 'Advertenties' om naar het advertentiescherm te gaan"

                    textSize = TextRenderer.MeasureText(Wizard.Properties.Text, font)
                    Wizard.Properties.Offset = New Point(pos.X + rc.Width + textSize.Width \ 2, pos.Y + 30)
                    Wizard.Visible = True
                    ' Cancelling this wait raises an exception from the Await, which the Finally
                    ' does not catch. It travels to the outer Catch and ends the tour.
                    Using registration3 = CancelToken.Token.Register(Sub() tcs3.TrySetCanceled())
                        Try
                            Await tcs3.Task.Log()
                        Finally
                            RemoveHandler navBarControl.LinkClicked, linkHandler
                        End Try
                    End Using
                    Wizard.Visible = False

                    link = iAdd.Links(0)
                    rc = link.ScreenBounds
                    clientRect = RectangleToClient(rc)
                    pos = clientRect.Location

                    Wizard.Properties.Text = "Nu gaan we een nieuwe advertentie toevoegen" & vbCrLf &
                                             "Klik op de plusknop om een advertentie toe te voegen"
                    textSize = TextRenderer.MeasureText(Wizard.Properties.Text, font)
                    Wizard.Properties.Offset = New Point(pos.X + rc.Width + textSize.Width \ 2, pos.Y + 30)
                    Wizard.Visible = True

                    ' A new TaskCompletionSource is needed because the previous one is already
                    ' completed, and TrySetResult on it would do nothing.
                    tcs2 = New TaskCompletionSource(Of Boolean)
                    clickHandler = New ItemClickEventHandler(Sub(snd, ea) tcs2.TrySetResult(True))
                    AddHandler iAdd.ItemClick, clickHandler
                    Try
                        Await tcs2.Task.Log()
                    Finally
                        RemoveHandler iAdd.ItemClick, clickHandler
                    End Try
                    Wizard.Visible = False
#End Region

#Region "Advertentie plaatsen"
                    ' link still refers to iAdd's first link from the previous step, so this hint
                    ' is placed relative to the plus button.
                    rc = link.ScreenBounds
                    clientRect = Me.RectangleToClient(rc)
                    pos = clientRect.Location

                    ' Subtracting 90 here and adding 130 in the offset gives a net 40 pixels below
                    ' the link's top. For example, pos.Y 200 becomes 110, and the offset Y is
                    ' 110+130 = 240.
                    pos.Y = pos.Y - 90

                    ' OK and Cancel are disabled while the category and title steps run, so the
                    ' editor cannot be saved or closed before those waits finish. Both are enabled
                    ' again at the save step and in the Finally.
                    btnCancel.Enabled = False
                    btnOk.Enabled = False
                    Wizard.Properties.Text = "We gaan de advertentie aan een rubriek koppelen" & vbCrLf &
                           "Selecteer hier rechtsonder een rubriek van de advertentiesite." & vbCrLf &
                           "Selecteer de bijbehorende Rubriek (typ zoekwoord of klik de pijltjes open)."
                    textSize = TextRenderer.MeasureText(Wizard.Properties.Text, font)
                    ' Unlike the link steps, this offset does not add the link width, so the hint
                    ' sits 50 pixels plus half the text width to the right of the link's left
                    ' edge.
                    Wizard.Properties.Offset = New Point(pos.X + textSize.Width \ 2 + 50, pos.Y + 30 + 100)
                    Wizard.Visible = True
                    ' This step waits until the user picks a category in one of the editor's
                    ' category pickers.
                    tcs2 = New TaskCompletionSource(Of Boolean)
                    ' The handler sets whichever TaskCompletionSource tcs2 holds when the event
                    ' fires, which lets the same delegate serve the title step below after tcs2 is
                    ' reassigned.
                    Dim valueHandler As EventHandler = Sub(snd, ea) tcs2.TrySetResult(True)
                    ' The picker list is captured once, so the Finally removes the handler from
                    ' exactly the pickers it was added to. A change in any one of them completes
                    ' the step.
                    Dim categoryPickers = NewTemplate1.lookups.ToList()
                    categoryPickers.ForEach(Sub(picker) AddHandler picker.EditValueChanged, valueHandler)
                    Try
                        Await tcs2.Task.Log()
                    Finally
                        categoryPickers.ForEach(Sub(picker) RemoveHandler picker.EditValueChanged, valueHandler)
                    End Try

                    Wizard.Visible = False
                    ' The grid stays read-only during the editing steps and is made writable again
                    ' in the Finally.
                    Template1.repBareAdsGrid.ReadOnly = True

                    ' The XComment node is used only to hold the numbered attribute steps. Its
                    ' Value text is appended to the hint below.
                    Dim attributeSteps = New XComment(vbCrLf &
                        "1: Selecteer de plugin." & vbCrLf &
                        "2: Klik toevoegen (blauwe +)." & vbCrLf &
                        "3: Selecteer het Kenmerk uit drop down menu en kies de Waarde." & vbCrLf &
                        "4: Voeg eventueel een volgende regel toe.")

                    Wizard.Properties.Text =
                        "Vul een Titel in, wijzig de Conditie, Prijs, Levering en Prijstype." & vbCrLf &
                        "Voeg een Advertentietekst toe." & vbCrLf &
                        "Voeg plaatjes toe door op 'Geen afbeelding' te klikken en selecteer een plaatje." & vbCrLf &
                        "Wanneer de gekozen rubriek kenmerken heeft, voeg die toe:" & vbCrLf & attributeSteps.Value

                    textSize = TextRenderer.MeasureText(Wizard.Properties.Text, font)
                    Wizard.Properties.Offset = New Point(pos.X + textSize.Width \ 2 + 50, pos.Y + 30 + 100)
                    Wizard.Visible = True
                    ' This step waits until the user fills in a title, the first thing the hint asks.
                    tcs2 = New TaskCompletionSource(Of Boolean)
                    ' Any change to the title completes this step, even though the hint also asks
                    ' for other fields.
                    AddHandler NewTemplate1.Title.EditValueChanged, valueHandler
                    Try
                        Await tcs2.Task.Log()
                    Finally
                        RemoveHandler NewTemplate1.Title.EditValueChanged, valueHandler
                    End Try

                    Wizard.Visible = False
#End Region

#Region "Advertentie opslaan"
                    link = btnOk.Links(0)
                    rc = link.ScreenBounds
                    clientRect = Me.RectangleToClient(rc)
                    pos = clientRect.Location

                    btnCancel.Enabled = True
                    btnOk.Enabled = True
                    Wizard.Properties.Text = "Als u tevreden bent met uw advertentie kunt u hem nu opslaan door op de ""Save"" knop te klikken"
                    textSize = TextRenderer.MeasureText(Wizard.Properties.Text, font)
                    ' The save hint uses the same right-of-link placement as the navigation steps,
                    ' measured from btnOk's first link.
                    Wizard.Properties.Offset = New Point(pos.X + rc.Width + textSize.Width \ 2, pos.Y + 30)
                    Wizard.Visible = True

                    tcs2 = New TaskCompletionSource(Of Boolean)
                    clickHandler = New ItemClickEventHandler(Sub(snd, ea) tcs2.TrySetResult(True))
                    AddHandler btnOk.ItemClick, clickHandler
                    Try
                        Await tcs2.Task.Log()
                    Finally
                        RemoveHandler btnOk.ItemClick, clickHandler
                    End Try

                    Wizard.Visible = False
#End Region

#Region "Account bekijken in bestanden map"
                    ' This wait ends on a nav bar click or when the token is cancelled.
                    Dim tcs4 = New TaskCompletionSource(Of Boolean)
                    linkHandler = New NavBarLinkEventHandler(Sub(snd, ea)
                                                                 Dim item1 = DirectCast(ea.Link.Item, NavBarItem)
                                                                 tcs4.TrySetResult(True)
                                                             End Sub)
                    AddHandler navBarControl.LinkClicked, linkHandler

                    rc = navitemGroup.Links(0).ScreenBounds()
                    clientRect = RectangleToClient(rc)
                    pos = clientRect.Location

                    Wizard.Properties.Text = "Bekijk de groep" & vbCrLf & "Klik hier links op 'Groepen' om naar het groepenscherm te gaan"

                    textSize = TextRenderer.MeasureText(Wizard.Properties.Text, font)
                    Wizard.Properties.Offset = New Point(pos.X + rc.Width + textSize.Width \ 2, pos.Y + 30)
                    Wizard.Visible = True
                    Using registration4 = CancelToken.Token.Register(Sub() tcs4.TrySetCanceled())
                        Try
                            Await tcs4.Task.Log()
                        Finally
                            RemoveHandler navBarControl.LinkClicked, linkHandler
                        End Try
                    End Using
                    Wizard.Visible = False
#End Region

#Region "Advertentie herplaatsen"
                    ToolTipController1.AutoPopDelay = Integer.MaxValue

                    link = iPlaceGroup.Links(0)
                    rc = link.ScreenBounds
                    clientRect = RectangleToClient(rc)
                    pos = clientRect.Location
                    Wizard.Properties.Text = "Klik op de door u gekozen rubriek in de lijst." & vbCrLf &
                        "U gaat nu de nieuwe advertentie plaatsen." & vbCrLf &
                        "Druk op de knop ""Plaats advertenties"" om de advertentie op de site te zetten"

                    textSize = TextRenderer.MeasureText(Wizard.Properties.Text, font)
                    ' This hint sits below the button. X is shifted by half the text width, and Y
                    ' is the button's bottom edge plus 30.
                    Wizard.Properties.Offset = New Point(pos.X + textSize.Width \ 2, pos.Y + rc.Height + 30)
                    Wizard.Visible = True

                    tcs2 = New TaskCompletionSource(Of Boolean)
                    clickHandler = New ItemClickEventHandler(Sub(snd, ea) tcs2.TrySetResult(True))
                    AddHandler iPlaceGroup.ItemClick, clickHandler
                    Try
                        Await tcs2.Task.Log()
                    Finally
                        RemoveHandler iPlaceGroup.ItemClick, clickHandler
                    End Try
                    Wizard.Visible = False

                    ' MsgBox blocks until it is dismissed, and only then does the Finally run and
                    ' the method return.
                    MsgBox("De wizard is voltooid" & vbCrLf &
                           "De advertentie wordt nu geplaatst." & vbCrLf &
                           "Klik op 'Help' om de documentatie of youtube filmpjes te bekijken")
#End Region
                End Using
            End Using
        Catch ex As Exception
        Finally
            ' These restores run whether the tour finished, was cancelled or failed partway, so
            ' controls disabled or hidden by an unfinished step are always reset.
            btnCancel.Enabled = True
            btnOk.Enabled = True
            Template1.repBareAdsGrid.ReadOnly = False
            Wizard.Visible = False
        End Try

        ' Reached after the Catch has swallowed any exception, so callers cannot tell from the
        ' result whether the tour finished.
        Return True
    End Function
End Class
