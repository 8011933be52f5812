' Main ribbon window that loads the open database's license, profiles and settings into its
' controls and writes edits back. It also handles the splash screen, skins, page switching and
' shutdown. RefreshUiAfterDatabaseOpen is the entry point once a database is open: it fills every
' settings control through DatabaseController and points the "default" Chromium view at a page
' picked by license kind. Each LostFocus or CheckedChanged handler writes one field back under the
' same key it was loaded with, so keys must match in both places. On close, FormClosing runs
' CloseDatabase to save window bounds, skin and active profile, then allows standby again and
' deletes the browser views.
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Deployment.Application
Imports System.IO
Imports DevExpress.XtraBars
Imports Core
Imports System.Threading.Tasks
Imports PluginFrameWork
Imports NLog
Imports Engine
Imports Engine.Database
Imports Engine.Chromium
Imports DevExpress.Skins
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraSplashScreen
Imports CefSharp.WinForms
Imports DevExpress.Utils.About
Imports DevExpress.Utils
Imports DevExpress.XtraNavBar


Partial Public Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IMainRibbon, IMainRibbonListener

    Friend WithEvents cmbFindPanelParserKind As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LayoutControlItemParserKind As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents cmbFindPanelBehavior As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LayoutControlItemPanelBehavior As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarButtonItem6 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents txtStandardShippingCosts As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtTransport As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents chkManualLogin As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem24 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents btnSyncFeatures As DevExpress.XtraBars.BarSubItem
    Friend WithEvents btnSyncFeaturesAdd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSyncFeaturesReplace As DevExpress.XtraBars.BarButtonItem

    Public Property Demo As Boolean
    Private WithEvents RibbonManager As DevExpress.XtraBars.Ribbon.RibbonBarManager
    Public Property HideBareAds As Boolean

    ''' <summary>
    ''' True only when the username matches "Free key" exactly; any other value, including Nothing,
    ''' falls through to False.
    ''' </summary>
    Private ReadOnly Property FreeKey As Boolean
        Get
            Select Case Core.Lorvimex.GetLorvimexUsername()
                Case "Free key"
                    Return True
            End Select
            Return False
        End Get 'No need for a set property, so only add a get property
    End Property
    ''' <summary>
    ''' The channel file path is relative to the working directory's parent. Its whole content is
    ''' returned unchanged, so a trailing newline in the file ends up in the returned path.
    ''' </summary>
    Public ReadOnly Property UpdatePath As String
        Get
            If File.Exists("..\channel.txt") Then
                Return File.ReadAllText("..\channel.txt")
            Else
                Return "http://downloads.vendor.example/releases"
            End If
        End Get
    End Property


    ''' <summary>
    ''' Returns True only when this call opened the splash, so a caller can tell whether the splash
    ''' is its own to close. With an owner, the splash is topmost and the owner form stays locked
    ''' while it shows.
    ''' </summary>
    Public Function ShowSplash(Optional ByVal owner As Object = Nothing) As Boolean
        Dim anotherSplashVisible As Boolean = Not IsNothing(SplashScreenManager.Default)
        If Not anotherSplashVisible Then
            If owner IsNot Nothing Then
                SplashScreen.TopMost = True
                SplashScreenManager.ShowForm(owner, GetType(SplashScreen), True, True, ParentFormState.Locked)
            Else
                SplashScreenManager.ShowForm(GetType(SplashScreen))
            End If
        End If
        Return Not anotherSplashVisible
    End Function

    ''' <summary>
    ''' Returns whether a splash was active just before the close request, read before CloseForm
    ''' runs.
    ''' </summary>
    Public Function CloseSplash() As Boolean

        Dim anotherSplashVisible As Boolean = Not IsNothing(SplashScreenManager.Default)
        SplashScreenManager.CloseForm(False)

        Return anotherSplashVisible
    End Function

    ''' <summary>
    ''' Call only while a splash is shown, because the text is sent through
    ''' SplashScreenManager.Default, which is Nothing otherwise.
    ''' </summary>
    Public Function SetSplashText(value As String) As Object
        SplashScreenManager.Default.SendCommand(SplashScreen.SplashScreenCommand.ShowText, value)
        Return Nothing
    End Function

    ''' <summary>
    ''' Uninstaller returns a process to run, or Nothing when there is nothing to remove.
    ''' WaitForExit blocks the UI thread until the uninstaller finishes.
    ''' </summary>
    Public Sub UninstallOldLorvimex()
        Dim proc = Uninstaller.UninstallOldLorvimex()
        If Not proc Is Nothing Then
            MsgBox("Er is een oudere versie van Lorvimex gevonden." & vbCrLf _
                        & "Deze wordt nu verwijderd", MsgBoxStyle.Information)
            proc.Start()
            proc.WaitForExit()
        End If
    End Sub

    Public Sub RefreshUiAfterDatabaseOpen()
        InitSkins()
        tasksRibbonPage.Visible = False

        ' The license key is used both to look up profiles and to identify the database below.
        Dim l As License = DatabaseController.GetLicenseFromDatabase()
        Dim licenseKey = l.Terms.Key
        Dim profiles As List(Of Ads.Profile) = DatabaseController.GetProfiles(licenseKey)

        ' The grid is bound to a new list of at most MaxProfiles items. A Default profile added to
        ' profiles further down is therefore saved to the database but does not appear in this
        ' binding.
        GridProfiles.DataSource = profiles.Take(MaxProfiles).ToList()

        Dim firstProfile As Ads.Profile = profiles.FirstOrDefault()
        ' An empty profile table gets a "Default" profile tied to the current license key, stored
        ' right away.
        If firstProfile Is Nothing Then
            profiles.Add(New Ads.Profile() With {
                                            .Name = "Default",
                                            .License = l.Terms.Key
            })
            DatabaseController.AddProfile(profiles.Last())
        End If

        DatabaseController.Identify(licenseKey.ToString())


        InitSkins()
        chkTestMode.Checked = DatabaseController.GetSetting("testmode", "0", False) = "1"
        HideBareAds = True

        chkCustomizableControls.Checked = DatabaseController.GetSetting("customizablecontrols", "1", False) = "1"
        txtRaportEmail.Text = DatabaseController.GetSetting("raportemail", "", False)
        chkAutoBackup.Checked = DatabaseController.GetGlobalSetting("autobackup", "1").Equals("1")
        txtBackupPath.Text = AutoBackup.GetBackupPath()
        txtBackupCount.Text = DatabaseController.GetGlobalSetting("numberOfBackupsToKeep", "1")
        txtBackupFrequency.Text = DatabaseController.GetGlobalSetting("backupfrequencyindays", "1")

        richFooter.HtmlText = DatabaseController.GetSetting("footer", "", False)
        ' Combo selections are stored as numeric strings and turned into indexes with CInt. With
        ' no stored value, delivery gets index 3, and a non-numeric stored value makes CInt throw.
        cmbDelivery.SelectedIndex = CInt(DatabaseController.GetSetting("DefaultDelivery", "3", False))
        cmbPriceType.SelectedIndex = CInt(DatabaseController.GetSetting("DefaultPriceType", "2", False))
        cmdCondition.SelectedIndex = CInt(DatabaseController.GetSetting("DefaultCondition", "1", False))
        ' Shipping costs are stored in cents: the default "500" becomes 500 / 100 = 5 in the
        ' editor.
        txtStandardShippingCosts.EditValue() = CDbl(DatabaseController.GetSetting("StandardShippingCosts", "500", False)) / 100
        txtTransport.SelectedIndex = CInt(DatabaseController.GetSetting("DefaultTransport", "1", False))
        cmbFindPanelBehavior.SelectedIndex = CInt(DatabaseController.GetSetting("FindPanelBehavior", "1", False))
        cmbFindPanelParserKind.SelectedIndex = CInt(DatabaseController.GetSetting("FindPanelParserKind", "1", False))

        txtFirstName.Text = DatabaseController.GetSetting("FirstName", "", False)
        txtLastName.Text = DatabaseController.GetSetting("LastName", "", False)
        txtAddress.Text = DatabaseController.GetSetting("Address", "", False)
        txtCity.Text = DatabaseController.GetSetting("City", "", False)
        txtZip.Text = DatabaseController.GetSetting("Zipcode", "", False)
        txtPhone.Text = DatabaseController.GetSetting("Phone", "", False)
        txtMail.Text = DatabaseController.GetSetting("Mail", "", False)
        txtKvk.Text = DatabaseController.GetSetting("Kvk", "", False)
        txtBtw.Text = DatabaseController.GetSetting("Btw", "", False)
        txtIban.Text = DatabaseController.GetSetting("Iban", "", False)
        txtWeb.Text = DatabaseController.GetSetting("Web", "", False)
        txtFacebook.Text = DatabaseController.GetSetting("Facebook", "", False)
        txtTwitter.Text = DatabaseController.GetSetting("Twitter", "", False)

        ' Only the exact value "zakelijk" leaves checkPersonal unchecked; any other stored value
        ' checks it.
        If DatabaseController.GetSetting("UserType", "zakelijk", False).Equals("zakelijk") Then checkPersonal.Checked = False Else checkPersonal.Checked = True

        LoadAccountLinks()


        SetVisiblePage(BrowserTabStrip)


        Runner.CleanView()

        ' The license name is tested before the Demo flag, so a free key gets the free page even
        ' if Demo is also set.
        If l.Terms.Name.Equals("Free key") Then
            ChromiumEngine.GetView("default").LoadUrl("http://www.vendor.example/infoFree.php")
            ' The null-conditional skips telemetry when GetAccounts returns Nothing. Otherwise
            ' account names are sent comma-joined, for example "a,b".
            Dim names As List(Of String) = DatabaseController.GetAccounts(0)?.Select(Function(x) x.Name).ToList()
            If names IsNot Nothing Then
                Core.Lorvimex.SendTelemetry("Free key", "Email", String.Join(",", names.ToArray()), True)
            End If
        ElseIf l.Terms.Demo Then
            ChromiumEngine.GetView("default").LoadUrl("http://www.vendor.example/infoDemo.php")
        Else
            ChromiumEngine.GetView("default").LoadUrl("http://www.vendor.example/infoPro.php")
        End If
        navBarControl.SelectedLink = Nothing
        UpdateBackupUi()
        Dim profileName As String = DatabaseController.GetCurrentProfile().Name
        ' For a profile named "Shop" this yields " (Shop)"; for "Default" it yields an empty
        ' string.
        If Not profileName = "Default" Then profileName = " (" & profileName & ")" Else profileName = ""

        navBarControl.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Saves on every focus loss, even if the text did not change. The key must match the one read
    ''' in RefreshUiAfterDatabaseOpen.
    ''' </summary>
    Private Sub txtFirstName_Lost() Handles txtFirstName.LostFocus
        DatabaseController.SaveSetting("FirstName", txtFirstName.Text, False)
    End Sub

    Private Sub txtLastName_Lost() Handles txtLastName.LostFocus
        DatabaseController.SaveSetting("LastName", txtLastName.Text, False)
    End Sub

    Private Sub txtAddress_Lost() Handles txtAddress.LostFocus
        DatabaseController.SaveSetting("Address", txtAddress.Text, False)
    End Sub

    Private Sub txtCity_Lost() Handles txtCity.LostFocus
        DatabaseController.SaveSetting("City", txtCity.Text, False)
    End Sub

    Private Sub txtZip_Lost() Handles txtZip.LostFocus
        DatabaseController.SaveSetting("Zipcode", txtZip.Text, False)
    End Sub

    Private Sub txtPhone_Lost() Handles txtPhone.LostFocus
        DatabaseController.SaveSetting("Phone", txtPhone.Text, False)
    End Sub

    Private Sub txtMail_Lost() Handles txtMail.LostFocus
        DatabaseController.SaveSetting("Mail", txtMail.Text, False)
    End Sub

    Private Sub txtKvk_Lost() Handles txtKvk.LostFocus
        DatabaseController.SaveSetting("Kvk", txtKvk.Text, False)
    End Sub

    Private Sub txtBtw_Lost() Handles txtBtw.LostFocus
        DatabaseController.SaveSetting("Btw", txtBtw.Text, False)
    End Sub

    Private Sub txtIban_Lost() Handles txtIban.LostFocus
        DatabaseController.SaveSetting("Iban", txtIban.Text, False)
    End Sub

    Private Sub txtWeb_Lost() Handles txtWeb.LostFocus
        DatabaseController.SaveSetting("Web", txtWeb.Text, False)
    End Sub

    Private Sub txFacebook_Lost() Handles txtFacebook.LostFocus
        DatabaseController.SaveSetting("Facebook", txtFacebook.Text, False)
    End Sub

    Private Sub txtTwitter_Lost() Handles txtTwitter.LostFocus
        DatabaseController.SaveSetting("Twitter", txtTwitter.Text, False)
    End Sub

    ''' <summary>
    ''' Maps the checkbox to the two UserType values read back at load time: checked means
    ''' "particulier", unchecked means "zakelijk".
    ''' </summary>
    Private Sub CheckUserType_CheckedChanged(sender As Object, e As EventArgs) Handles checkPersonal.CheckedChanged
        If checkPersonal.Checked Then
            DatabaseController.SaveSetting("UserType", "particulier", False)
        Else
            DatabaseController.SaveSetting("UserType", "zakelijk", False)
        End If
    End Sub


    Public Sub CloseDatabase()
        ' The stored database id is parsed only to test whether a database is open. If reading or
        ' parsing fails, nothing below is saved.
        Try
            Dim databaseId = Guid.Parse(DatabaseController.GetGlobalSetting("databaseid", ""))
        Catch ex As Exception
            Return
        End Try

        ' Size and position are written only in the normal window state, so maximized or minimized
        ' bounds never overwrite the restore bounds.
        My.Settings.Maximized = (WindowState = FormWindowState.Maximized)
        If Not My.Settings.Maximized And Not WindowState = FormWindowState.Minimized Then
            My.Settings.Width = Width
            My.Settings.Height = Height
            My.Settings.Left = Left
            My.Settings.Top = Top
            My.Settings.Save()
        End If

        DatabaseController.SaveSetting("skin", UserLookAndFeel.Default.ActiveSkinName, False)

        ' Stores the current profile id as the active one, so the same profile can be chosen next
        ' time.
        DatabaseController.UpdateActiveProfileId(CInt(DatabaseController.GetProfileId()))
    End Sub


    Private Function GetApplicationVersion(Optional ByVal revision As Boolean = False) As String
        Dim assemblyVersion As Version = Assembly.GetExecutingAssembly().GetName().Version
        If Not revision Then Return String.Format("{0}.{1}.{2}", assemblyVersion.Major, assemblyVersion.Minor,
                                                  assemblyVersion.Build)
        Return String.Format("{0}.{1}.{2}.{3}", assemblyVersion.Major, assemblyVersion.Minor,
                             assemblyVersion.Build, assemblyVersion.Revision)
    End Function


    Private Sub Mainform_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' A close from Task Manager is always refused.
        If e.CloseReason = CloseReason.TaskManagerClosing Then
            e.Cancel = True
            Return
        End If


        ' While an update runs the close is cancelled and no state is saved.
        e.Cancel = IsUpdating
        If Not e.Cancel Then
            ' Database state is saved before the browser views are torn down. Errors from deleting
            ' views are swallowed so closing still goes ahead.
            CloseDatabase()
            Standby.AllowStandbyMode(True)
            Try
                ChromiumEngine.DeleteAllViews()
            Catch ex As Exception

            End Try

        End If
    End Sub

    ''' <summary>
    ''' Docks the page to fill the form and puts it on top. With justShow, listeners are not told;
    ''' pages that do not implement IMainRibbonListener are reported as Nothing.
    ''' </summary>
    Public Sub SetVisiblePage(page As Control, Optional justShow As Boolean = False)
        page.Dock = DockStyle.Fill
        page.BringToFront()
        page.Visible = True
        If Not justShow Then
            If TypeOf page Is IMainRibbonListener Then
                VisiblePageChanged(CType(page, IMainRibbonListener))
            Else
                VisiblePageChanged(Nothing)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Form skins and the bonus skins are registered before the skin is applied, so a stored bonus
    ''' skin name can resolve. When no skin is stored, or reading the setting fails (for example
    ''' before a database is open), "Office 2016 Colorful" is used.
    ''' </summary>
    Public Sub InitSkins()
        SkinManager.EnableFormSkins()
        DevExpress.UserSkins.BonusSkins.Register()
        Dim skinName = ""
        Try
            skinName = DatabaseController.GetSetting("skin", "", False)
        Catch ex As Exception
            skinName = String.Empty
        End Try
        If String.IsNullOrEmpty(skinName) Then skinName = "Office 2016 Colorful"
        DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle(skinName)
    End Sub
    Private Sub InitSkinGallery()
        ' Fills the rgbiSkins ribbon gallery with the available skins.
        DevExpress.XtraBars.Helpers.SkinHelper.InitSkinGallery(rgbiSkins, True)
    End Sub

    Private Sub navItemAccount_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles navItemAccount.LinkClicked
        SetVisiblePage(Accounts1)
    End Sub


    Private Sub navitemGroup_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles navitemGroup.LinkClicked
        SetVisiblePage(Groups1)
    End Sub

    Private Sub navItemTemplate_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles navItemTemplate.LinkClicked
        SetVisiblePage(Template1)
    End Sub

    Private Sub Stop_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iStop.ItemClick
        ' The handler is removed before it is added, so repeated Stop clicks attach it at most
        ' once.
        RemoveHandler TaskScheduler.UnobservedTaskException, AddressOf OnUnobservedCancel
        AddHandler TaskScheduler.UnobservedTaskException, AddressOf OnUnobservedCancel

        Try
            ' Any error from cancelling is ignored, and the button is disabled so stopping can't
            ' be requested twice.
            CancelToken.Cancel()
        Catch ex As Exception
        End Try
        iStop.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs for task exceptions that were never observed once a stop has been requested.
    ''' </summary>
    Private Sub OnUnobservedCancel(sender1 As Object, e1 As UnobservedTaskExceptionEventArgs)
        MsgBox("Uncatched cancel")
    End Sub

    ''' <summary>
    ''' Registers a child ribbon listener. Pair each call with RemoveRibbonChild so the form no
    ''' longer holds the child once it is gone.
    ''' </summary>
    Public Sub AddRibbonChild(child As IMainRibbonListener)
        _ribbonChildren.Add(child)
    End Sub

    Public Sub RemoveRibbonChild(child As IMainRibbonListener)
        _ribbonChildren.Remove(child)
    End Sub


End Class
