' Tracks temporary file paths in a module-level list so they can all be removed later. Both
' GetTempFileName overloads register each path they produce through AddTempFile. DeleteTempFiles
' then walks the whole list.
Option Explicit On
Imports System.IO

Public Module basTempFiles

    ''' <summary>
    ''' Shared by every caller in the process. DeleteTempFiles does not remove entries, so a later
    ''' call tries the same paths again.
    ''' </summary>
    Private oTempFiles As New List(Of String)

    Public Function AddTempFile(Filename As String) As Boolean
        Try
            oTempFiles.Add(Filename)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function DeleteTempFiles() As Boolean
        Dim lbDeleted As Boolean

        For Each szTempFile As String In oTempFiles
            Try
                File.Delete(szTempFile)
                lbDeleted = True
            Catch ex As Exception

            End Try
        Next
        ' True once any File.Delete call completes without throwing, including for paths that were
        ' already gone. An empty list gives False.
        Return lbDeleted
    End Function

    Public Function GetTempFileName() As String
        'get a temp file
        Dim tempFile = System.IO.Path.GetTempFileName()
        AddTempFile(tempFile)
        ' Path.GetTempFileName creates an empty file on disk. Deleting it here returns only a
        ' unique, already registered name.
        If System.IO.File.Exists(tempFile) Then
            IO.File.Delete(tempFile)
        End If
        Return tempFile
    End Function
    Public Function GetTempFileName(ByVal AppendExtension As String) As String
        'get a temp file
        Dim Done As Boolean
        Dim lnCount As Integer
        Dim lszNewFileName As String = ""
        Dim lbExists As Boolean
        lnCount = 0
        Done = False
        Do While Done = False
            lszNewFileName = System.IO.Path.GetTempFileName()
            AddTempFile(lszNewFileName)
            ' All dots are stripped from the extension. For example, ".pdf" turns "tmpAB12.tmp"
            ' into "tmpAB12.pdf" in the same folder. The original .tmp file stays on disk but is
            ' registered.
            lszNewFileName = System.IO.Path.GetDirectoryName(lszNewFileName) & "\" & System.IO.Path.GetFileNameWithoutExtension(lszNewFileName) & "." & Replace(AppendExtension, ".", "")
            AddTempFile(lszNewFileName)
            lbExists = System.IO.File.Exists(lszNewFileName)
            If lbExists = True Then
                lszNewFileName = ""
                ' lnCount starts at 0, so up to 27 names are tried before giving up with "".
                If lnCount > 25 Then
                    Return ""
                End If
                lnCount = lnCount + 1
            Else
                Done = True
            End If
        Loop
        Return lszNewFileName
    End Function

End Module
