' Builds or refreshes database groups from a list of templates. Each template's plugin categories
' are paired with a group name, which is the forced name, the template's resolved group name, or a
' label built from the category. Missing groups are created, and their content rows are rebuilt
' fully or differentially before empty groups are deleted. Progress text goes to an optional
' callback, and a failure on one ad is shown in a message box. TimeOut provides busy-wait helpers
' that spin until a deadline, plus an async poller that checks every 500 ms.
Imports System.Threading
Imports Engine.Database
Imports Engine.Strings
Imports PluginFrameWork.Ads
Imports PluginFrameWork.ExtensionMethods
Imports PluginFrameWork.Strings
Public Class Synchronize
    ''' <summary>
    ''' Returns one group per distinct group name, in first-seen order. With differential False,
    ''' each group's existing content is deleted first; with True, only rows for the same category
    ''' Id and template Id are replaced.
    ''' </summary>
    Public Shared Function SynchronizeGroupItems(templates As List(Of Template),
                             differential As Boolean,
                             Progress As Action(Of String),
                             Optional forceGroupName As String = "") As List(Of Group)

        Dim allAccounts As List(Of Account) = Engine.Database.DatabaseController.GetAccounts(0)
        Dim Categories As New List(Of PluginCategory)
        Dim returngroups As New List(Of Group)

        ' Loaded once, then extended as groups are created, so later names in the loop find them
        ' without another query.
        Dim allGroups As List(Of Group) = DatabaseController.GetGroups()

        Dim templateCategories = PluginFrameWork.ExtensionMethods.CreateTypedList(New With {.Template = New Template, .Ads = New List(Of PluginCategory)})
        ' One entry per template and category pair with its computed group name; the group loop
        ' later selects entries by this name.
        Dim categoryGroups = PluginFrameWork.ExtensionMethods.CreateTypedList(New With {.Template = New Template, .Ad = New PluginCategory, .Group = ""})

        ' Example: Group "A", Header "H", Name "N", Plugin "P" gives "A > H > N (P)". Header equal
        ' to Name gives "A > H (P)". An empty Group overrides both and gives "N (P)".
        Dim LabelOf =
                    Function(x As PluginCategory) As String
                        Dim label As String = ""
                        If x.Header <> x.Name Then
                            label = x.Group & " > " & x.Header & " > " & x.Name & " (" & x.Plugin & ")"
                        Else
                            label = x.Group & " > " & x.Header & " (" & x.Plugin & ")"
                        End If

                        If String.IsNullOrEmpty(x.Group) Then
                            label = x.Name & " (" & x.Plugin & ")"
                        End If

                        Return label
                    End Function


        Dim ResolveGroupName = Function(value As String, pluginName As String) value.Resolve(pluginName)

        For Each template As Template In templates
            Dim cat = template.PluginCategories
            Categories.AddRange(cat)
            templateCategories.Add(New With {.Template = template, .Ads = cat})

            For Each ad As PluginCategory In cat
                Dim calculatedName As String = ""

                ' Priority: a non-empty forceGroupName, then template.GroupName resolved against
                ' the category's plugin, then the category label.
                If String.IsNullOrEmpty(forceGroupName) Then

                    If Not String.IsNullOrEmpty(template.GroupName) Then
                        calculatedName = ResolveGroupName(template.GroupName, ad.Plugin)
                    Else
                        calculatedName = LabelOf(ad)
                    End If
                Else
                    calculatedName = forceGroupName

                End If

                categoryGroups.Add(New With {.Template = template, .Ad = ad, .Group = calculatedName})

            Next

        Next

        Dim categoryIds As List(Of Integer) = Categories.Select(Function(x) x.Id).Distinct().ToList()
        ' Keeps one category per Id, the first one found with that Id.
        Categories = categoryIds.Select(Function(x) Categories.Find(Function(xx) xx.Id = x)).ToList()

        ' Stored names are resolved again here. Distinct keeps first-occurrence order, which fixes
        ' the group numbering in progress messages.
        Dim GroupNames = categoryGroups.Select(Function(x) If(Not String.IsNullOrEmpty(x.Group), ResolveGroupName(x.Group, x.Ad.Plugin), LabelOf(x.Ad))).Distinct.ToList

        For Each GroupName As String In GroupNames

            ' Exact, case-sensitive name match.
            Dim group = allGroups.FirstOrDefault(Function(x) x.Name.Equals(GroupName))
            If IsNothing(group) Then
                group = New Group
                group.Name = GroupName
                DatabaseController.CreateGroup(group)
                ' Re-read by name so the stored group is the one kept; SingleOrDefault throws if
                ' two groups share the name.
                group = DatabaseController.GetGroups.Where(Function(x) x.Name = group.Name).SingleOrDefault
                allGroups.Add(group)
            End If
            group.Content = DatabaseController.GetGroupContent(group, False)
            ' Selects entries whose stored name equals this group name, case-sensitively.
            Dim Ads = categoryGroups.Where(Function(x) x.Group.Equals(GroupName)).ToList

            ' Full mode removes every old row from the database and from the in-memory list, so
            ' the group ends with only this run's ads.
            If Not differential Then
                For Each oldContent In group.Content
                    DatabaseController.DeleteContentFromGroup(oldContent)
                Next
                group.Content.Clear()
            End If

            ' Example message: "Groep 2 van de 3 / Ad 5 van de 10". Both numbers are 1-based
            ' positions from IndexOf. Nothing happens when Progress is Nothing.
            Dim ReportProgress = Sub(groupnumber As Object, adNumber As Object)
                                     If Not IsNothing(Progress) Then
                                         Dim msg As String = ""
                                         msg = $"Groep {groupnumber} van de {GroupNames.Count} / Ad {adNumber} van de {Ads.Count}"
                                         Progress.Invoke(msg)
                                     End If
                                 End Sub

            For Each Item In Ads
                Try
                    ReportProgress(GroupNames.IndexOf(GroupName) + 1, Ads.IndexOf(Item) + 1)

                    Dim ContentItem = group.CreateContentItem

                    If differential Then
                        ' An existing row counts as the same only when it has a template and both
                        ' its category Id and template Id match.
                        Dim supposedRow = group.Content.FirstOrDefault(Function(x) (x.Category.Id.Equals(Item.Ad.Id) AndAlso Not IsNothing(x.Template) AndAlso x.Template.Id = Item.Template.Id))
                        If Not IsNothing(supposedRow) Then
                            ContentItem.SHA512Hash = supposedRow.SHA512Hash

                            group.Content.Remove(supposedRow)
                            DatabaseController.DeleteContentFromGroup(supposedRow)
                        End If
                    End If


                    ' First account whose Plugin equals the ad's plugin. When there is none, the
                    ' database insert below is skipped.
                    ContentItem.Account = allAccounts.FirstOrDefault(Function(account) account.Plugin.Equals(Item.Ad.Plugin))
                    ContentItem.Category = Item.Ad
                    ContentItem.Template = Item.Template

                    ' The "footer" setting, defaulting to empty, is read for every ad and written
                    ' onto the assigned template.
                    ContentItem.Template.Footer = DatabaseController.GetSetting("footer", "", False)
                    ContentItem.Category = Item.Ad
                    ContentItem.Place = True

                    Try
                        ' Recomputed from the filled-in item, replacing any hash carried over from
                        ' an old row.
                        ContentItem.SHA512Hash = ContentItem.GetSHA512Hash
                        ' Added to the in-memory list only if no row has the same template Id and
                        ' category plugin. The database write below still runs whenever an account
                        ' is set.
                        If Not group.Content.Exists(Function(x) If(x.Template Is Nothing, False, x.Template.Id = ContentItem.Template.Id AndAlso ContentItem.Category.Plugin = x.Category.Plugin)) Then
                            If forceGroupName.Equals("auto_generated_lorvimex_group") Then

                            End If
                            group.Content.Add(ContentItem)
                        End If

                        If ContentItem.Account IsNot Nothing Then
                            DatabaseController.AddContentToGroup(ContentItem)
                        End If
                    Catch exx As Exception
                        ' A failure while hashing or saving removes the item from the database
                        ' without reporting the exception.
                        DatabaseController.DeleteContentFromGroup(ContentItem)
                    End Try
                Catch ex As Exception
                    Dim t = Item.Ad.Group & "->" & Item.Ad.Header & "->" & Item.Ad.Name
                    MsgBox(
                        $"Kan ad ""{Item.Template.Title}"" gekoppeld aan ""{t}"" in plugin ""{Item.Ad.Plugin}"" niet syncen.{Environment.NewLine}Vaak is dit het resultaat van een kapotte bare-ad (niet meer up-to-date){Environment.NewLine}{Environment.NewLine}De foutmelding is: {ex.Message}{Environment.NewLine}--------------------------------{Environment.NewLine}{ex.StackTrace}",
                        MsgBoxStyle.Critical)
                End Try
            Next

            returngroups.Add(group)
        Next
        ' Runs once after all groups are processed, so groups emptied by a full rebuild and left
        ' unfilled are removed.
        DatabaseController.DeleteEmptyGroups()
        Return returngroups
    End Function

End Class

''' <summary>
''' The deadline is fixed at construction as Now plus the timeout; SetCallBack changes only the
''' callback.
''' </summary>
Public Class TimeOut
    Public Delegate Function Callback() As Boolean
    Private _expirationTime As DateTime
    Private _timeOut As TimeSpan

    Private _call As Callback
    Public Sub SetCallBack(value As Callback)
        _call = value
    End Sub
    Public Sub New(timeout As TimeSpan, Optional callback As Callback = Nothing)
        _timeOut = timeout
        _expirationTime = DateAndTime.Now.Add(_timeOut)
        _call = callback
    End Sub

    Public Sub New(milliseconds As Integer, Optional callback As Callback = Nothing)
        _timeOut = New TimeSpan(0, 0, 0, 0, milliseconds)
        _expirationTime = DateAndTime.Now.Add(_timeOut)
        _call = callback
    End Sub

    Public ReadOnly Property Expired() As Boolean
        Get
            ' Compares against local wall-clock time, so changing the system clock shifts expiry.
            Return DateAndTime.Now > _expirationTime
        End Get
    End Property

    ''' <summary>
    ''' Busy loop with no pause between passes; the callback's Boolean result is ignored here,
    ''' unlike in Wait.
    ''' </summary>
    Public Sub WaitTillExpired()
        While Not Expired
            If Not IsNothing(_call) Then
                _call()
            End If
        End While
    End Sub

    Public Shared Sub Wait(milliseconds As Integer, Optional callback As Callback = Nothing)
        Wait(New TimeSpan(0, 0, 0, 0, milliseconds), callback)
    End Sub

    ''' <summary>
    ''' Stops early when the callback returns True; without a callback it spins for the full
    ''' duration.
    ''' </summary>
    Public Shared Sub Wait(timeout As TimeSpan, Optional callback As Callback = Nothing)
        Dim waitTill As DateTime = DateAndTime.Now.Add(timeout)
        While (DateAndTime.Now < waitTill)
            If Not IsNothing(callback) Then
                If callback() Then
                    Exit While
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' Passes the remaining time to check on each pass and returns True as soon as check does.
    ''' Otherwise it waits 500 ms between passes and returns False at the deadline. With a 2-second
    ''' timeout and instant checks, that is about four checks. Cancellation throws at the start of a
    ''' pass.
    ''' </summary>
    Public Shared Async Function WaitTask(timeout As TimeSpan, cancel As CancellationToken, check As Func(Of TimeSpan, Task(Of Boolean))) As Task(Of Boolean)
        Dim ExpirationTime As DateTime = DateAndTime.Now.Add(timeout)
        While (DateAndTime.Now < ExpirationTime)
            cancel.ThrowIfCancellationRequested()

            If Await check(ExpirationTime.Subtract(DateAndTime.Now)) = True Then
                Return True
            End If
            Await Task.Delay(500).Log()
        End While

        Return False
    End Function
End Class
