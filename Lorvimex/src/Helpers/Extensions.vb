Imports System.IO
Imports System.Runtime.CompilerServices
Imports Engine.Database

Public Module StringExtensions
    ''' <summary>
    ''' Moves an image file named image out of the folder imageFolder into the database: image then holds
    ''' the name (hash) the database keeps it under. A name with no file in the folder stays as it is.
    ''' </summary>
    <Extension()>
    Public Sub MoveTo(imageFolder As String, ByRef image As String)
        If String.IsNullOrEmpty(image) Then Return
        Dim file = Path.Combine(imageFolder, image)
        If IO.File.Exists(file) Then
            image = DatabaseController.SaveImage(IO.File.ReadAllBytes(file))
        End If
    End Sub
End Module
