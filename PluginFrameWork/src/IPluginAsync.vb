Imports PluginFrameWork.ADS
Imports System.Threading
Imports System.Threading.Tasks
''' <summary>
''' The interface that each plugin for this system shoul implement. It defines the flow of posting an ad
''' </summary>
Public Interface IPluginAsync

    ''' <summary>
    ''' MUST RETURN QUICKLY (ideally &lt; 1ms). If processing needs to take place, start a seperate thread.
    ''' </summary>
    Sub Init(webView As IWebView, persistentStorage As IPluginPersistentStorage)

    ''' <summary>
    ''' Performs the login. Throws an exception if it fails
    ''' </summary>
    Function LoginAsync(account As Account, cancellationToken As CancellationToken) As Task(Of Boolean)

    ''' <summary>
    ''' Fills the prepared form with details provider in the account and content parameter
    ''' </summary>
    Function FillAsync(account As Account, content As GroupContents, cancellationToken As CancellationToken) As Task(Of Boolean)

    Function ConfirmAdAsync(content As GroupContents, manualClick As Boolean, cancellationToken As CancellationToken) As Task(Of Boolean)

    ''' <summary>
    ''' Per DeleteResult, NotFound is acceptable, so only Failed should count as an unsuccessful
    ''' delete.
    ''' </summary>
    Function DeleteAsync(content As GroupContents, guessMode As Boolean, cancellationToken As CancellationToken) As Task(Of DeleteResult)

    ''' <summary>
    ''' Issues means the plugin expects to recover from its errors; Broken means it expects not to.
    ''' </summary>
    Function Status() As PluginStatus

    ''' <summary>
    ''' Unlike the flow methods, this and ReadFeatures take no cancellation token, so a caller
    ''' cannot cancel them through this interface.
    ''' </summary>
    Function GetCategory() As Task(Of PluginCategory)

    Function ReadFeatures() As Task(Of List(Of PluginFeature))
    Function GetFreeAdsForCategory(category As String) As Integer
    Function GetPriceForCategory(category As String) As Double
    ''' <summary>
    ''' When a link is clicked, This function is called first. When it returns TRUE, the user is allowed to navigate. When false, the navigation is blocked and the system assumes the code is handling navigation
    ''' </summary>
    Function OnBeforeResource(url As String) As Boolean

    Function GetLoginUrl() As String
End Interface
