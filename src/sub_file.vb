' Ensures a folder exists by creating it, along with any missing parent folders, only when it is
' absent.
Imports System.IO
Imports System.IO.Compression


Module sub_file

#Region "Functions"
    Public Sub newFolder(ByVal path As String)

        If (Not System.IO.Directory.Exists(path)) Then
            System.IO.Directory.CreateDirectory(path)
        End If

    End Sub
#End Region

#Region "Enums"
#End Region

#Region "Variables"
#End Region

End Module
