Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Grid
Imports Engine.Database
Imports Lorvimex
Imports PluginFrameWork.Ads
Imports Xunit

' Lorvimex's start and the events joined to their handlers, through the form's own handlers (Xvfb).
Public Class LorvimexStartTests

    ''' <summary>
    ''' Start() clears DatabaseController.Key and leaves Mainform_Load attached, so the program's
    ''' own load path and its licence check run unchanged.
    ''' </summary>
    <Fact>
    Public Sub StartStopsAtTheLicenceRefusal()
        Using host = MainformHost.Start()
            ' Mainform_Load opens the last database; SetupConnection refuses ("There is no license"): SelectDatabase opens.
            Dim dialog As Form = Nothing
            ' The wait is 30 seconds, not WaitFor's default of 10, which leaves room for the start
            ' work that comes before the dialog, including the browser engine that Mainform_Load
            ' initialises in this mode.
            Assert.True(host.WaitFor(Function()
                                         ' The lambda assigns the captured dialog variable, so the
                                         ' form it finds is still available after WaitFor returns;
                                         ' only a visible SelectDatabase counts.
                                         dialog = host.Run(Function(f) Application.OpenForms.OfType(Of SelectDatabase)().FirstOrDefault(Function(x) x.Visible))
                                         Return dialog IsNot Nothing
                                     End Function, 30000))
            ' The dialog is closed through host.Run so that it is touched only on the form's own
            ' thread, and the test then polls until the ribbon page is hidden and the nav bar is
            ' disabled.
            host.Run(Sub(f) dialog.Close())
            ' Still no verified licence: the program stays locked (ToggleUI(False)).
            Assert.True(host.WaitFor(Function() Not host.Run(Function(f) f.homeRibbonPage.Visible OrElse f.navBarControl.Enabled)))
        End Using
    End Sub

    ' Each state of that dialog, through its own buttons, keeps every visible group and "Annuleren" inside it.
    <Fact>
    Public Sub SelectDatabaseStatesFitTheDialog()
        Using host = MainformHost.Start()
            Dim dialog As SelectDatabase = Nothing
            Assert.True(host.WaitFor(Function()
                                         dialog = host.Run(Function(f) Application.OpenForms.OfType(Of SelectDatabase)().FirstOrDefault(Function(x) x.Visible))
                                         Return dialog IsNot Nothing
                                     End Function, 30000))
            ' fits holds only when the given control is visible and every visible control of the
            ' dialog, of GroupControlShow and Button2 itself lies wholly inside its parent's
            ' client rectangle; Bounds is in the parent's client coordinates, which start at 0,0,
            ' so Contains compares like with like.
            Dim fits = Function(shown As Control) host.Run(Function(f) shown.Visible AndAlso dialog.Controls.Cast(Of Control)().Concat(dialog.GroupControlShow.Controls.Cast(Of Control)()).
                Append(dialog.Button2).Where(Function(c) c.Visible).All(Function(c) c.Parent.ClientRectangle.Contains(c.Bounds)))
            Assert.True(fits(dialog.Button2))
            ' press posts the click and then polls until the expected group is visible and
            ' everything fits; the button's text becomes the failure message.
            Dim press = Sub(button As Control, shown As Control)
                            host.Click(button)
                            Assert.True(host.WaitFor(Function() fits(shown)), button.Text)
                        End Sub
            ' Each press starts from the state the previous one left, so these steps form one
            ' path: browse, then Fud, back to browse through btnHide, then key.
            press(dialog.btnChangeDb, dialog.GroupControlBrowse)
            press(dialog.btnShow, dialog.GroupControlFud)
            press(dialog.btnHide, dialog.GroupControlBrowse)
            press(dialog.btnChangeKey, dialog.GroupControlKey)
            ' The test then expects Button2 to close the dialog, that is, to leave it no longer
            ' visible.
            host.Click(dialog.Button2)
            Assert.True(host.WaitFor(Function() Not host.Run(Function(f) dialog.Visible)))
        End Using
    End Sub

    ''' <summary>
    ''' This reads the grid's DataSource on the form's thread; DirectCast fails unless a List(Of
    ''' Profile) is bound.
    ''' </summary>
    Private Shared Function Profiles(host As MainformHost) As List(Of Profile)
        Return host.Run(Function(f) DirectCast(f.gridProfiles.DataSource, List(Of Profile)))
    End Function

    <Fact>
    Public Sub AddProfileAddsUpToTen()
        ' The fresh database starts with only the profile "Default"; one click is expected to add
        ' "Profiel 2" to both the grid and the database.
        Using host = MainformHost.Open()
            host.Click(host.Form.btnAddProfile)
            Assert.True(host.WaitFor(Function() Profiles(host).Count = 2))
            Assert.Equal({"Default", "Profiel 2"}, DatabaseController.GetProfiles(Guid.Parse(host.LicenseKey)).Select(Function(p) p.Name))

            ' Profiles 3 through 10 are written directly, bringing the count to 10 without the UI;
            ' the next click must be refused with "maximaal 10" and leave the count at 10.
            For i = 3 To 10
                DatabaseController.AddProfile(New Profile With {.Name = "P" & i})
            Next
            host.Click(host.Form.btnAddProfile)
            Assert.Contains("maximaal 10", MainformHost.DialogText(host.WaitForDialog()))
            Assert.Equal(10, DatabaseController.GetProfiles(Guid.Parse(host.LicenseKey)).Count)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteProfileKeepsTheActiveOne()
        Using host = MainformHost.Open()
            DatabaseController.AddProfile(New Profile With {.Name = "Winkel"})
            ' The grid is rebound by hand because the profile was added through DatabaseController
            ' rather than through the form.
            host.Run(Sub(f) f.gridProfiles.DataSource = DatabaseController.GetProfiles(Guid.Parse(host.LicenseKey)))

            ' Row 0 is the active "Default" profile, so deleting it must be refused with a message
            ' naming "actieve profiel".
            host.Run(Sub(f) f.gridViewProfiles.FocusedRowHandle = 0)
            host.Click(host.Form.btnDeleteProfile)
            Dim refusal = host.WaitForDialog()
            Assert.Contains("actieve profiel", MainformHost.DialogText(refusal))
            ' The refusal is closed first because WaitForDialog returns the last visible form
            ' other than Mainform, and an open refusal could be returned again in place of the
            ' question.
            host.Run(Sub(f) refusal.Close())

            host.Run(Sub(f) f.gridViewProfiles.FocusedRowHandle = 1)
            host.Click(host.Form.btnDeleteProfile)
            Dim question = host.WaitForDialog()
            Assert.Contains("Winkel", MainformHost.DialogText(question))
            ' Setting DialogResult closes the modal question with Yes, which lets the handler go
            ' on and delete "Winkel".
            host.Run(Sub(f) question.DialogResult = DialogResult.Yes)
            Assert.True(host.WaitFor(Function() Profiles(host).Count = 1))
            ' Single() also checks that exactly one profile remains.
            Assert.Equal("Default", DatabaseController.GetProfiles(Guid.Parse(host.LicenseKey)).Single().Name)
        End Using
    End Sub

    <Fact>
    Public Sub ActiveProfileRowIsBoldItalic()
        Using host = MainformHost.Open()
            DatabaseController.AddProfile(New Profile With {.Name = "Winkel"})
            host.Run(Sub(f) f.gridProfiles.DataSource = DatabaseController.GetProfiles(Guid.Parse(host.LicenseKey)))
            ' Each row gets a fresh AppearanceObject, so one row's style cannot carry over to the
            ' next; host.Call reaches the private handler gridViewProfiles_RowStyle by name.
            Dim style = Function(row As Integer)
                            Dim e As New RowStyleEventArgs(row, New AppearanceObject())
                            host.Call("gridViewProfiles_RowStyle", host.Form.gridViewProfiles, e)
                            Return e.Appearance.Font.Style
                        End Function
            ' The active row 0 must be bold and italic, and the other row regular.
            Assert.Equal(FontStyle.Bold Or FontStyle.Italic, style(0))
            Assert.Equal(FontStyle.Regular, style(1))
        End Using
    End Sub

    <Fact>
    Public Sub FixTemplateHtmlCleansEveryTemplate()
        Using host = MainformHost.Open()
            ' The description mixes a script, a table and plain text; the fix is expected to drop
            ' the script and the table markup but keep "Rood" and "28 inch".
            DatabaseController.AddTemplate(New Template With {.Title = "Fiets", .Price = "10", .Description = "<p>Rood<script>alert(1)</script></p><table><tr><td>28 inch</td></tr></table>"})
            host.Click(host.Form.iFixTemplateHTML)
            Dim description As String = Nothing
            ' The click is only posted, so the test polls the database until the script is gone.
            Assert.True(host.WaitFor(Function()
                                         description = DatabaseController.GetTemplates().Single().Description
                                         Return Not description.Contains("<script")
                                     End Function))
            Assert.Contains("Rood", description)
            Assert.Contains("28 inch", description)
            Assert.DoesNotContain("<table", description)
        End Using
    End Sub

    ' Closing the window with the template page open (Template's ParentFormClosing) stores the selected template for
    ' LoadGrid to select again on the next start.
    <Fact>
    Public Sub ClosingKeepsTheSelectedTemplate()
        Using host = MainformHost.Open()
            ' The Marktplaats account is there so that navItemTemplate has a link, Links(0), after
            ' LoadAccountLinks; the two templates give the grid two rows.
            DatabaseController.AddAccount(New Account With {.Name = "verkoper", .Password = "pw", .Plugin = "Marktplaats"})
            DatabaseController.AddTemplate(New Template With {.Title = "Fiets", .Price = "10"})
            DatabaseController.AddTemplate(New Template With {.Title = "Stoel", .Price = "5"})
            host.Run(Sub(f) f.LoadAccountLinks())
            host.Run(Sub(f) f.navItemTemplate.Links(0).PerformClick())
            Assert.True(host.WaitFor(Function() host.Run(Function(f) f.Template1.AllTemplatesBinded?.Count = 2)))
            host.Run(Sub(f)
                         ' ClearSelection comes first so that only row 1 is selected, which the
                         ' Single() check below needs.
                         f.Template1.gridTemplatesView.ClearSelection()
                         f.Template1.gridTemplatesView.FocusedRowHandle = 1
                         f.Template1.gridTemplatesView.SelectRow(1)
                     End Sub)
            Dim selected = host.Run(Function(f) DirectCast(f.Template1.gridTemplatesView.GetRow(1), Template).Id)
            Assert.True(host.WaitFor(Function() host.Run(Function(f) f.Template1.gridTemplatesView.SelectedRows(Of Template)().Single().Id = selected)))
            ' The setting is still empty before closing, so any value seen after Dispose was
            ' written while the window closed.
            Assert.Equal("", DatabaseController.GetSetting("SelectedTemplateId", "", False))
            ' Dispose closes the other forms and then Mainform on its thread and joins it; once
            ' the thread has ended, the later Dispose from End Using returns at once.
            host.Dispose()
            Assert.Equal(CStr(selected), DatabaseController.GetSetting("SelectedTemplateId", "", False))
        End Using
    End Sub

End Class
