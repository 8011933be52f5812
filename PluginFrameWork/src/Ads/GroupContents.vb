' Describes one ad inside a group: which template goes into which plug-in category under which
' account, when and at which URL it was last placed, and a stored hash and message. The group is
' referenced by GroupId rather than by an object, so the link survives on its own.
Imports System.Diagnostics.CodeAnalysis
Imports PluginFrameWork.Strings

Namespace Ads

    <Reflection.Obfuscation(ApplyToMembers:=False, Exclude:=True)>
    <DebuggerDisplay("{Template.Title} - {Category.Group}\\{Category.Name}\\{Category.Header} - {Category.Plugin}")>
    Public Class GroupContents
        Public Property Id As Long
        Public Property GroupId As Long
        ''' <summary>
        ''' A new item starts with Place set to False until a caller sets it.
        ''' </summary>
        Public Property Place As Boolean = False
        Public Property LastPlaced As Date?
        Public Property LastPlacedUrl As String
        Public Property Account As Account
        Public Property Category As PluginCategory
        Public Property Template As Template
        Public Property SHA512Hash As String
        Public Property Message As String

        ''' <summary>
        ''' The id of this ad (content row) as text, as the placing log refers to it (AdLog.AdId).
        ''' </summary>
        Public ReadOnly Property RelatedAd As String
            Get
                ' The Long Id formatted as plain text, so an Id of 42 gives "42".
                Return Id.ToString()
            End Get
        End Property

    End Class
End Namespace
