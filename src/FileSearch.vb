Imports System.IO

''' <summary>
''' Collects into Files every file under a folder, in all its subfolders, whose name fits a filter.
''' </summary>
Public Class FileSearch

    Public ReadOnly Files As New List(Of FileInfo)

    ''' <summary>
    ''' folderFilter picks the subfolders to enter; Nothing enters every folder. Folders that cannot
    ''' be read are passed over, and links to folders are not followed, so no folder is met twice.
    ''' </summary>
    Public Sub Search(root As DirectoryInfo, filter As String, folderFilter As String)
        Try
            Files.AddRange(root.GetFiles(filter))
            For Each folder As DirectoryInfo In root.GetDirectories(If(folderFilter, "*"))
                If (folder.Attributes And FileAttributes.ReparsePoint) = 0 Then
                    Search(folder, filter, folderFilter)
                End If
            Next
        Catch ex As UnauthorizedAccessException
        Catch ex As IOException
        End Try
    End Sub
End Class
