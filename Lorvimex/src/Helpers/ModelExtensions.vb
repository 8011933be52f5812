Imports System.IO
Imports System.Runtime.CompilerServices
Imports Engine.Database

''' <summary>
''' One picture of a template: a file, an address, or an image held in the database.
''' </summary>
Public Class TemplatePicture
    Public Property Filepath As String
    Public Property Url As String
    Public Property Image As Image
End Class

Public Module TemplatePictureExtensions
    ''' <summary>
    ''' The template's pictures in slot order: an image entry naming a file gives Filepath, an http address
    ''' gives Url, any other entry is the key of an image stored in the database.
    ''' </summary>
    <Extension()>
    Public Function Pictures(template As PluginFrameWork.Ads.Template) As List(Of TemplatePicture)
        Dim result As New List(Of TemplatePicture)
        For Each entry In template.Images
            If File.Exists(entry) Then
                result.Add(New TemplatePicture With {.Filepath = entry})
            ElseIf entry.StartsWith("http", StringComparison.OrdinalIgnoreCase) Then
                result.Add(New TemplatePicture With {.Url = entry})
            Else
                Dim data = DatabaseController.GetImage(entry)
                If data IsNot Nothing Then result.Add(New TemplatePicture With {.Image = Image.FromStream(New MemoryStream(data))})
            End If
        Next
        Return result
    End Function
End Module

Namespace Extensions
''' <summary>
''' In its own namespace (imported where it is used): a module member named Contents would otherwise take the
''' place of the local variables of that name.
''' </summary>
Public Module GroupContentsExtensions
    ''' <summary>
    ''' The group's ads (contents) as stored in the database, with their full templates: the groups the Groups
    ''' page lists are loaded without them.
    ''' </summary>
    <Extension()>
    Public Function Contents(group As PluginFrameWork.Ads.Group) As List(Of PluginFrameWork.Ads.GroupContents)
        Return DatabaseController.GetGroupContent(group, True)
    End Function
End Module
End Namespace
