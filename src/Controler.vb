''' <summary>
''' Passes calls through to helper objects, building a new FFMng or SecsCount on each call from the
''' given path or FlamesFile. getFlameFileData applies modifyTimes and deleteEmptyRows to the file
''' when the choreography reports itself modified or joined, then calls OrderByTimes before
''' returning both objects.
''' </summary>
Public Class Controler
    Private pFFMng As FFMng
    Private pSecsCount As SecsCount

    Sub New()

    End Sub

    Public Function getFlameFileData(ByVal FFPath As String) As Object()
        Dim FF As FlamesFile
        Dim Chor As Choreography
        pFFMng = New FFMng(FFPath)
        FF = pFFMng.getFlamesFileData
        Chor = pFFMng.getChoreographyData(FF)

        If Chor.ChorModified Then
            FF.modifyTimes(Chor.ChorCues)

        End If
        If Chor.ChorJoined Then
            FF.deleteEmptyRows()
        End If

        Chor.OrderByTimes()

        ' The array holds the FlamesFile at index 0 and the Choreography at index 1.
        Dim vFFCho(1) As Object
        vFFCho(0) = FF
        vFFCho(1) = Chor
        getFlameFileData = vFFCho
    End Function

    Public Function createReport(ByVal FF As FlamesFile) As DataSet
        pSecsCount = New SecsCount(FF)
        createReport = pSecsCount.createReport
    End Function

    Public Function areFlamesOverMaximumTime(ByVal FF As FlamesFile) As Integer
        pSecsCount = New SecsCount(FF)
        ' The report is built first and its DataSet dropped; only the thereAreRedSel result is
        ' returned.
        pSecsCount.createReport()
        areFlamesOverMaximumTime = pSecsCount.thereAreRedSel()
    End Function

    Public Function saveMaxSecs(ByVal FF As FlamesFile) As Boolean

        pFFMng = New FFMng(FF.FFSCLFilePath)
        saveMaxSecs = pFFMng.saveMaxSecs(FF)

    End Function


    Public Sub FinalizeObj()
        Me.Finalize()

    End Sub


End Class
