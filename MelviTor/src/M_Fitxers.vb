Imports System.IO

Public Module M_Fitxers

    Public Sub CopiarFitxer(ByVal origen As String, ByVal desti As String)
        FileCopy(origen, desti)
    End Sub

    Public Function FitxerExisteix(ByVal fitxer As String) As Boolean
        Dim trobat As String
        ' Dir matches wildcards and, with no attributes given, skips folders and hidden or system
        ' files.
        trobat = Dir(fitxer)
        If trobat <> "" Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub EsborrarDirectori(ByVal directori As String)
        Dim fitxer As String

        ' directori must end with a backslash, because Dir returns bare names that are appended to
        ' it. Only files are deleted; the folder and its subfolders stay.
        fitxer = Dir(directori)
        While fitxer <> ""
            Kill(directori & fitxer)
            ' Dir() with no argument continues the last listing, so no other Dir call may run
            ' inside this loop.
            fitxer = Dir()
        End While

    End Sub

    Public Sub MoureFitxer(ByVal origen As String, ByVal desti As String)
        ' The copy runs before the delete. If the copy fails the source remains; if the delete
        ' fails both files exist.
        FileCopy(origen, desti)
        Kill(origen)
    End Sub

    Public Function NomArxiu(ByVal Ruta_Sencera As String) As String 'Mira i trau la ubicació de l'arxiu, el nom i la extensió fora.
        Dim Pos As Integer
        ' With no backslash Pos is 0 and the whole string comes back. At most 255 characters are
        ' returned.
        Pos = InStrRev(Ruta_Sencera, "\") 'Busquem des del revers de l'string

        Return Mid(Ruta_Sencera, Pos + 1, 255)

    End Function

    Public Sub EsborrarArxiu(ByVal Ruta_Sencera As String)
        Kill(Ruta_Sencera)
    End Sub

    Sub DirectoryCopy(ByVal sourceDirName As String, ByVal destDirName As String, ByVal copySubDirs As Boolean)

        ' Get the subdirectories for the specified directory.
        Dim dir As New DirectoryInfo(sourceDirName)
        Dim dirs() As DirectoryInfo = dir.GetDirectories()
        If Not (dir.Exists) Then

            Throw New DirectoryNotFoundException("Source directory does not exist or could not be found: " & sourceDirName)

        End If


        ' If the destination directory doesn't exist, create it.
        If Not (Directory.Exists(destDirName)) Then

            Directory.CreateDirectory(destDirName)

        End If


        ' Get the files in the directory and copy them to the new location.
        Dim files() As FileInfo = dir.GetFiles()
        Dim file As FileInfo
        Dim temppath As String
        For Each file In files
            temppath = Path.Combine(destDirName, file.Name)
            ' Files already at the destination are overwritten.
            file.CopyTo(temppath, True)
        Next file

        ' If copying subdirectories, copy them and their contents to new location.
        If copySubDirs Then
            Dim subdir As DirectoryInfo
            Dim temppath2 As String
            For Each subdir In dirs

                temppath2 = Path.Combine(destDirName, subdir.Name)
                DirectoryCopy(subdir.FullName, temppath2, copySubDirs)

            Next subdir

        End If

    End Sub

End Module
