Public Class StoreSCL

    Public Sub StoreBackupToSCLFile(ByVal FF As FlamesFile)

        Dim scl As String = FF.FFSCLFilePath
        Dim bac As String = Application.StartupPath & "\Backup1.scl.bac"

        ' The backup is read in full before either delete, so a failed read leaves both files in
        ' place, and it is deleted only once the show file is written again, so a failed write
        ' leaves it.
        Dim wholeFile As String = IO.File.ReadAllText(bac)

        IO.File.Delete(scl)

        Dim sw As IO.StreamWriter = IO.File.CreateText(scl)
        sw.WriteLine(wholeFile)
        sw.Flush()
        sw.Close()
        IO.File.Delete(bac)

    End Sub

End Class
