' Remplaçant de l'objet COM Windows "Scripting.FileSystemObject" (il n'y a pas de COM sous Mono) :
' CreateObject("Scripting.FileSystemObject") trouve cette classe du programme par son ProgId. Seul
' DeleteFile, appelé par le Convertisseur (bouton Effacer), est fourni.
Imports System.Runtime.InteropServices

<ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject

    ''' <summary>
    ''' Efface les fichiers désignés : un chemin dont le nom peut contenir les jokers * et ?.
    ''' </summary>
    Public Sub DeleteFile(ByVal FileSpec As String)
        FileSpec = FileSpec.Replace("\", "/")
        Dim Dossier As String = IO.Path.GetDirectoryName(FileSpec)
        If Dossier = "" Then Dossier = "."
        For Each Fichier As String In IO.Directory.GetFiles(Dossier, IO.Path.GetFileName(FileSpec))
            IO.File.Delete(Fichier)
        Next
    End Sub
End Class
