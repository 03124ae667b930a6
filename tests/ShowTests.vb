''' <summary>
''' Opening a show file, the cue grids, the firing order and the flame code report, through
''' Controler as the main window calls it.
''' </summary>
Public Class ShowTests

    <Fact>
    Public Sub OpeningAShowJoinsCuesThatStartTogetherAndOrdersTheFirings()
        ' Element 0 of the returned array is the FlamesFile and element 1 is the Choreography.
        Dim opened As Object() = OpenShow(ShowFile)
        Dim FF As Global.RenriRex.FlamesFile = opened(0)
        Dim Chor As Global.RenriRex.Choreography = opened(1)

        Assert.Equal("Test show", FF.FFShowName)
        Assert.Equal("01/12/2026", FF.FFSaveDate)
        Assert.Equal("1", FF.FFTimeBeforeStarting)
        Assert.Equal("data/show.wav", FF.FFMusicFile)
        Assert.Equal("30", FF.FFMaximumSeconds)

        ' Index 1 of getCuesDataSet holds the cue rows and index 0 is empty after opening. Cues
        ' that start together share one row, with their names and durations joined by commas, and
        ' the list ends with a row whose name is empty.
        Dim rows As DataRowCollection = FF.getCuesDataSet()(1).Tables(0).Rows
        Assert.Equal({"RED_1", "YEL_1", "RED_2,GRN_1", "RD_1", "Last", ""}, rows.Cast(Of DataRow).Select(Function(r) CStr(r("Name"))))
        Assert.Equal("0.1,0.3", rows(2)("Duration"))
        Assert.Equal(0, FF.getCuesDataSet()(0).Tables(0).Rows.Count)
        Assert.Equal(5, FF.getChannelsDataSet().Tables(0).Rows.Count)

        Dim firings = Chor.ChorCues.Where(Function(cf) cf IsNot Nothing).ToArray()
        ' CFFiringTime is the gap after the previous firing, and the first one is counted from
        ' zero: 1500, then 1600−1500 = 100, and so on.
        Assert.Equal({1500, 1600, 1700, 1800, 1900, 2000, 2100, 2200, 2300}, firings.Select(Function(cf) cf.CFTime))
        Assert.Equal({1500, 100, 100, 100, 100, 100, 100, 100, 100}, firings.Select(Function(cf) cf.CFFiringTime))
        ' Firing 4, at 1900, starts the joined RED_2,GRN_1 cue and sets CFMsg positions 3 and 5 to
        ' 255. Firing 5, at 2000, is a stop.
        Assert.Equal("RED_2_GRN_1_Start", firings(4).CFName)
        Assert.Equal(255, firings(4).CFMsg(3))
        Assert.Equal(255, firings(4).CFMsg(5))
        Assert.True(firings(5).CFstop)

        ' A show with no cue before Last opens with no firing.
        Chor = OpenShow(ShowOf("2500,0,0,|Last|"))(1)
        Assert.All(Chor.ChorCues, Sub(cf) Assert.Null(cf))
    End Sub

    <Fact>
    Public Sub FiringGridsMoveEachCueFromNotFiredToFiringToFired()
        Dim FF As Global.RenriRex.FlamesFile = OpenShow(ShowFile)(0)

        ' The array holds the not-fired, firing and fired sets. Before cue 1 fires, five rows wait
        ' and nothing has fired.
        Dim first = FF.getCuesDataSetsFiring(1)
        Assert.Equal(5, first(0).Tables(0).Rows.Count)
        Assert.Equal("RED_1", first(1).Tables(0).Rows(0)("Name"))
        Assert.Null(first(2))

        ' Past the last cue, all six rows sit in the fired set and the other two are Nothing.
        Dim afterLast = FF.getCuesDataSetsFiring(FF.FFTotalCues + 1)
        Assert.Null(afterLast(0))
        Assert.Null(afterLast(1))
        Assert.Equal(6, afterLast(2).Tables(0).Rows.Count)

        Dim info As String(,) = FF.getCues()
        ' Row 1 of getCues carries cue number 2, since cue blocks are numbered from 2.
        Assert.Equal("2", info(1, 0))
        Assert.Equal("RED_1", info(1, 1))
        Assert.Null(info(FF.FFTotalCues + 1, 0))
    End Sub

    <Fact>
    Public Sub ReportSumsSingleAndGroupCodesAndCountsThoseAtOrOverTheMaximum()
        Dim FF As Global.RenriRex.FlamesFile = OpenShow(ShowFile)(0)
        Dim report As DataTable = New Global.RenriRex.Controler().createReport(FF).Tables(0)
        Dim seconds = report.Rows.Cast(Of DataRow).ToDictionary(Function(r) CStr(r("FlameCode")), Function(r) CDbl(r("SecondsUsed")))

        ' Each code's seconds are summed across cues. GRN_1 takes the second duration, 0.3, of the
        ' joined RED_2,GRN_1 row, and RD_1 is counted apart from RED_1.
        Assert.Equal(0.1, seconds("RED_1"))
        Assert.Equal(0.1, seconds("RED_2"))
        Assert.Equal(0.3, seconds("GRN_1"))
        Assert.Equal(0.2, seconds("RD_1"))
        Assert.Equal("1", report.Rows.Cast(Of DataRow).First(Function(r) r("FlameCode") = "RD_1")("NumTimesUsed"))

        Dim pControler As New Global.RenriRex.Controler
        ' The count covers codes at or over the maximum. At 30 none qualify, at 0.3 only GRN_1
        ' (0.3) does, and at 0.2 both GRN_1 and RD_1 (0.2) do.
        Assert.Equal(0, pControler.areFlamesOverMaximumTime(FF))
        FF.FFMaximumSeconds = "0.3"
        Assert.Equal(1, pControler.areFlamesOverMaximumTime(FF))
        FF.FFMaximumSeconds = "0.2"
        Assert.Equal(2, pControler.areFlamesOverMaximumTime(FF))

        ' Every code of a cue that names several, and the single code after it, get their rows.
        FF = OpenShow(ShowOf("1000,0,0.5,|RED_1,YEL_1,GRN_1|1a255,2a255,3a255,", "2000,0,0.2,|BLU_1|4a255,"))(0)
        report = pControler.createReport(FF).Tables(0)
        ' Sorting makes the check independent of the report's row order.
        Assert.Equal({"BLU_1", "GRN_1", "RED_1", "YEL_1"}, report.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("FlameCode"))).OrderBy(Function(c) c))
    End Sub

    <Fact>
    Public Sub SavingTheMaximumRewritesOnlyThatLineOfTheShowFile()
        ' With RED_1 and YEL_1 at one time too, two pairs of cues are joined on open.
        Dim path As String = CopyOfShow()
        IO.File.WriteAllText(path, IO.File.ReadAllText(path).Replace("TIMES:1700,", "TIMES:1500,"))
        Dim expected As String() = IO.File.ReadAllLines(path)
        ' Index 10 is the MAXSECS line, and it is the only one expected to change.
        expected(10) = "MAXSECS:12"
        Dim FF As Global.RenriRex.FlamesFile = OpenShow(path)(0)
        FF.FFMaximumSeconds = "12"

        Assert.True(New Global.RenriRex.Controler().saveMaxSecs(FF))
        Call New Global.RenriRex.StoreSCL().StoreBackupToSCLFile(FF)

        Dim saved As String() = IO.File.ReadAllLines(path)
        ' After saveMaxSecs and the backup store, the file matches line by line, and any extra
        ' lines must be empty. Reopening must give the same cue names.
        Assert.Equal(expected, saved.Take(expected.Length))
        Assert.All(saved.Skip(expected.Length), Sub(line) Assert.Equal("", line))
        Dim names = Function(F As Global.RenriRex.FlamesFile) F.getCuesDataSet()(1).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Name"))).ToArray()
        Assert.Equal(names(FF), names(OpenShow(path)(0)))

        ' SecsCount saves the maximum into the show file itself, on the same line.
        path = CopyOfShow()
        expected = IO.File.ReadAllLines(path)
        expected(10) = "MAXSECS:12"
        FF = OpenShow(path)(0)
        FF.FFMaximumSeconds = "12"
        ' Here the whole file must match exactly, with no trailing lines allowed.
        Assert.True(New Global.RenriRex.SecsCount(FF).saveMaxSecs(FF))
        Assert.Equal(expected, IO.File.ReadAllLines(path))
    End Sub
End Class
