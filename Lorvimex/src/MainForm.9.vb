' Checks a Squirrel update location for newer releases. When any exist, it downloads and applies
' them, registers the uninstaller entry and shows the notes of the highest version in a Yes/No
' dialog. IsUpdating stays raised while the update runs and is lowered after the dialog or on any
' failure. A restart begins only after the update manager has been disposed and Chromium has been
' shut down.
Imports System.Drawing
Imports System.Linq
Imports CefSharp.WinForms
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports Engine
Imports Engine.Enums
Imports Engine.TcpApi
Imports PluginFrameWork
Imports DevExpress.XtraNavBar
Imports System.Data.SqlClient
Imports System.Data.SQLite
Imports Microsoft.Win32.TaskScheduler
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports Squirrel

Partial Public Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "Updates"
    ''' <summary>
    ''' Returns True only when releases were applied and the dialog was shown; no pending releases
    ''' or any exception yields False.
    ''' </summary>
    Async Function UpdateApp() As Task(Of Boolean)
        Dim doRestart As Boolean = False
        Dim result As Boolean = False
        Try

            Using mgr = New UpdateManager(Me.UpdatePath)
                Dim updateInfo = Await mgr.CheckForUpdate()

                Dim someReleases = updateInfo.ReleasesToApply
                If someReleases.Any Then
                    IsUpdating = True
                    ' The release with the highest version supplies the notes shown, even when
                    ' several releases are applied at once.
                    Dim rp = someReleases.OrderBy(Function(x) x.Version).Last()

                    Dim download = updateInfo.FutureReleaseEntry.Version 'Deze versie willen we hebben

                    Await mgr.DownloadReleases(updateInfo.ReleasesToApply, AddressOf DownloadReleasesProgress)
                    Await mgr.ApplyReleases(updateInfo, AddressOf ApplyReleasesProgress)

                    Await mgr.CreateUninstallerRegistryEntry()
                    Dim notes = rp.GetReleaseNotes(updateInfo.PackageDirectory)
                    Try
                        ' Keeps only the first paragraph's text; "<p>a\r\n  b</p>" becomes "a",
                        ' NewLine, "b" after the loop. Without a closing tag, Substring gets
                        ' length -1 and throws, and the catch leaves notes as already cut.
                        notes = notes.Substring(notes.IndexOf("<p>") + 3)
                        notes = notes.Substring(0, notes.IndexOf("</p>"))

                        Dim temp = notes.Replace(vbCr, "").Split(vbLf)
                        notes = ""
                        For Each it As String In temp
                            notes = notes + it.Trim + Environment.NewLine
                        Next
                        ' Removes the NewLine appended after the last line.
                        notes = notes.Trim()
                    Catch ex As Exception

                    End Try


                    siStatus.Caption = $"Lorvimex"

                    Dim meldingTekst As String =
                           "De volgende wijzigingen zijn van toepassing: " & vbCrLf &
                           "-----------------------" & vbCrLf & vbCrLf &
                           notes & vbCrLf & vbCrLf &
                           "-----------------------" & vbCrLf &
                            "De wijzigingen worden actief als u Lorvimex opnieuw opstart." & vbCrLf &
                           "Wilt u nu opnieuw opstarten?"

                    Dim antw = MsgBox(meldingTekst, vbYesNo + vbInformation, "Een nieuwe versie van Lorvimex is geinstalleerd")

                    result = True
                    IsUpdating = False

                    If antw = vbYes Then
                        doRestart = True
                    End If

                End If
            End Using


        Catch ex As Exception
            IsUpdating = False
            MessageBox.Show("Updaten is mislukt! Download de laatste setup.exe van de website" + Environment.NewLine + ex.Message + Environment.NewLine + ex.StackTraceEx)
        End Try

        ' Runs after the Using block, so the update manager is disposed before Chromium is shut
        ' down and the app is relaunched.
        If (doRestart) Then
            Engine.Chromium.ChromiumEngine.Shutdown()
            Await Threading.Tasks.Task.Delay(500)
            ' Optionally restart the app in non-update mode
            UpdateManager.RestartApp(Nothing, Nothing)
        End If

        Return result
    End Function


#End Region


End Class
