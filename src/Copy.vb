Option Strict Off
Option Explicit On
''' <summary>
''' File copy helpers (frmBackup, the imports).
''' </summary>
Module Copy

    ''' <summary>
    ''' Copies srcName in folder srcDir to dstName in folder dstDir. Returns True when the copy
    ''' exists afterwards.
    ''' </summary>
    Public Function CopyFile(ByVal srcDir As String, ByVal dstDir As String, ByVal srcName As String, ByVal dstName As String) As Boolean
        If Right(srcDir, 1) <> "\" Then srcDir = srcDir & "\"
        If Right(dstDir, 1) <> "\" Then dstDir = dstDir & "\"
        Try
            FileCopy(srcDir & srcName, dstDir & dstName)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, MsgHeader)
            Return False
        End Try
        Return FileExists(dstDir & dstName)
    End Function

    Public Function FileExists(ByVal xDateiname As String) As Boolean
        Return System.IO.File.Exists(xDateiname)
    End Function

End Module
