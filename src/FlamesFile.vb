''' <summary>
''' The show file's data as FFMng reads it: the header values and the cues in file order. Index 0
''' holds the header block, so the grids show the cues from index 1.
''' </summary>
Public Class FlamesFile

#Region "Properties"
    Private SCLFilePath As String
    Private ShowName As String
    Private SaveDate As String
    Private Type As String
    Private TimeBeforeStarting As String
    Private MusicFile As String
    Private MaximumSeconds As String
    ''' <summary>
    ''' Index of the last cue added, -1 while there is none.
    ''' </summary>
    Private TotalCues As Integer = -1
    ''' <summary>
    ''' Always longer than the cues it holds, so walking it ends on a Nothing slot.
    ''' </summary>
    Private CueList(0) As Cue
#End Region

#Region "Methods"
    Public Property FFSCLFilePath() As String
        Get
            Return SCLFilePath
        End Get
        Set(ByVal value As String)
            SCLFilePath = value
        End Set
    End Property

    Public Property FFShowName() As String
        Get
            Return ShowName
        End Get
        Set(ByVal value As String)
            ShowName = value
        End Set
    End Property

    Public Property FFSaveDate() As String
        Get
            Return SaveDate
        End Get
        Set(ByVal value As String)
            SaveDate = value
        End Set
    End Property

    Public Property FFType() As String
        Get
            Return Type
        End Get
        Set(ByVal value As String)
            Type = value
        End Set
    End Property

    Public Property FFTimeBeforeStarting() As String
        Get
            Return TimeBeforeStarting
        End Get
        Set(ByVal value As String)
            TimeBeforeStarting = value
        End Set
    End Property

    Public Property FFMusicFile() As String
        Get
            Return MusicFile
        End Get
        Set(ByVal value As String)
            MusicFile = value
        End Set
    End Property

    Public Property FFMaximumSeconds() As String
        Get
            Return MaximumSeconds
        End Get
        Set(ByVal value As String)
            MaximumSeconds = value
        End Set
    End Property

    Public ReadOnly Property FFTotalCues() As Integer
        Get
            Return TotalCues
        End Get
    End Property

    Public ReadOnly Property FFCueList() As Cue()
        Get
            Return CueList
        End Get
    End Property

    Public Sub addCue(ByVal C As Cue)
        TotalCues += 1
        ReDim Preserve CueList(TotalCues + 1)
        CueList(TotalCues) = C
    End Sub

    ''' <summary>
    ''' Index 0 feeds the fired grid (no cue is fired on open) and index 1 the not-fired grid.
    ''' </summary>
    Public Function getCuesDataSet() As DataSet()
        Return {getCuesDataSet(1, 0), getCuesDataSet(1, TotalCues)}
    End Function

    ''' <summary>
    ''' Index 0 holds the cues after cue n, 1 cue n alone and 2 the cues before it. A set with no
    ''' cue is Nothing.
    ''' </summary>
    Public Function getCuesDataSetsFiring(ByVal n As Integer) As DataSet()
        Dim sets(2) As DataSet
        If n < TotalCues Then sets(0) = getCuesDataSet(n + 1, TotalCues)
        If n <= TotalCues Then sets(1) = getCuesDataSet(n, n)
        If n > 1 Then sets(2) = getCuesDataSet(1, Math.Min(n - 1, TotalCues))
        Return sets
    End Function

    Private Function getCuesDataSet(ByVal first As Integer, ByVal last As Integer) As DataSet
        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add("CueTable")
        Dim row As DataRow
        For Each column As String In {"Cue", "Function", "Times", "Duration", "Name"}
            dt.Columns.Add(New DataColumn(column))
        Next
        For i = first To last
            row = dt.NewRow
            row("Cue") = CueList(i).CueID + 1
            row("Function") = CueList(i).CueFunct
            row("Times") = CueList(i).CueTimes(0)
            row("Duration") = CueList(i).CueTimes(2)
            row("Name") = CueList(i).CueName
            dt.Rows.Add(row)
        Next
        Return ds
    End Function

    ''' <summary>
    ''' Row i holds cue i's number and name; the row after the last cue is left empty.
    ''' </summary>
    Public Function getCues() As String(,)
        Dim cues(TotalCues + 1, 1) As String
        For i = 0 To TotalCues
            cues(i, 0) = CStr(CueList(i).CueID + 1)
            cues(i, 1) = CueList(i).CueName
        Next
        Return cues
    End Function

    ''' <summary>
    ''' Columns "1" to "208", one row for each cue from index 1 that has a channel list.
    ''' </summary>
    Public Function getChannelsDataSet() As DataSet
        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add("ChannelsTable")
        For k = 1 To 208
            dt.Columns.Add(New DataColumn(k.ToString))
        Next
        For i = 1 To TotalCues
            If CueList(i).CueChannels IsNot Nothing Then dt.Rows.Add(dt.NewRow)
        Next
        Return ds
    End Function

    ''' <summary>
    ''' ids holds {kept cue's ID, merged cue's ID}. The kept cue takes the merged cue's name,
    ''' duration and channels, and the merged cue's slot is left empty for deleteEmptyRows.
    ''' </summary>
    Public Sub joinCues(ByVal ids() As Integer)
        Dim kept As Cue = getCue(ids(0))
        Dim merged As Cue = getCue(ids(1))
        Dim channels() As Channel = kept.CueChannels
        Dim j As Integer = Array.IndexOf(channels, Nothing)

        kept.CueName = kept.CueName & "," & merged.CueName
        kept.CueTimes(2) = kept.CueTimes(2) & "," & merged.CueTimes(2)
        For Each ch As Channel In merged.CueChannels
            If ch Is Nothing Then Exit For
            channels(j) = ch
            j += 1
        Next
        CueList(Array.IndexOf(CueList, merged)) = Nothing
    End Sub

    Public Sub deleteEmptyRows()
        Dim last As Integer = -1
        For i = 0 To TotalCues
            If CueList(i) IsNot Nothing Then
                last += 1
                CueList(last) = CueList(i)
            End If
        Next
        For i = last + 1 To TotalCues
            CueList(i) = Nothing
        Next
        TotalCues = last
    End Sub

    ''' <summary>
    ''' Each start firing gives its time back to the cue with the same ID.
    ''' </summary>
    Public Sub modifyTimes(ByVal firings() As CueFiring)
        For Each CF As CueFiring In firings
            If CF IsNot Nothing AndAlso Not CF.CFstop Then getCue(CF.CFID).CueTimes(0) = CF.CFTime
        Next
    End Sub

    Private Function getCue(ByVal id As Integer) As Cue
        For i = 1 To TotalCues
            If CueList(i) IsNot Nothing AndAlso CueList(i).CueID = id Then Return CueList(i)
        Next
        Return Nothing
    End Function
#End Region

End Class
