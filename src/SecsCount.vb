' Builds a per-code usage summary of the show's cues, giving total seconds and number of uses for
' each flame code, and returns it as a DataSet that flags rows whose seconds reach the show's
' maximum. createReport drives the work: getFlameCodes gathers distinct codes from cue names and
' sets TotalRows, which sizes a three-column string array. Single codes are added with their own
' totals, then group codes are expanded through FlameCodes into channel codes whose rows receive
' the group's totals, growing the array when needed. CreateDataSet copies the array into a table
' and records flagged row indexes in redSel, which SCRedSel and thereAreRedSel read afterwards.
' The fields TotalRows and lastArrayPos carry positions between these steps and are not reset
' between reports.
Imports System.Data.OleDb
Public Class SecsCount

    ''' <summary>
    ''' One past the last code written by getFlameCodes or getCodes; getCRData sizes SummaryDB from
    ''' it.
    ''' </summary>
    Private TotalRows As Integer = 0
    ''' <summary>
    ''' Supplies the channel codes behind each group code, and the RemoveMDB call used by
    ''' RemoveDataMDB.
    ''' </summary>
    Private pFlameCodes As FlameCodes

    Dim FF As FlamesFile
    ''' <summary>
    ''' Next free row of SummaryDB, shared by addSingleCodes and addNewCodeIntoArray. It only ever
    ''' grows, so a second report on the same instance starts writing after the rows of the first.
    ''' </summary>
    Private lastArrayPos As Integer = 0
    ''' <summary>
    ''' Row indexes, as strings, of table rows whose seconds reach the maximum. Only CreateDataSet
    ''' fills it, so it is Nothing until createReport has run.
    ''' </summary>
    Private redSel() As String
    ''' <summary>
    ''' Summary rows of code, seconds and count as strings, set by createReport and read by
    ''' CreateDataSet.
    ''' </summary>
    Dim data As String(,)

    Sub New(ByVal FF As FlamesFile)
        Me.FF = FF
        pFlameCodes = New FlameCodes
    End Sub

    Sub RemoveDataMDB()

        pFlameCodes.RemoveMDB()

    End Sub

    ''' <summary>
    ''' The order matters because CreateDataSet reads data and sizes redSel from it, so getCRData
    ''' must fill data first.
    ''' </summary>
    Function createReport() As DataSet

        data = getCRData()
        Return CreateDataSet()

    End Function

    Public ReadOnly Property SCRedSel() As String()
        Get
            Return redSel
        End Get
    End Property


    Function thereAreRedSel() As Integer

        Dim count As Integer = 0

        ' redSel is filled from index 0 upward, so a Nothing first slot means no flagged rows. Two
        ' or more flagged rows give 2; for example, three rows over the maximum still return 2.
        If redSel.Length <> 0 AndAlso redSel(0) IsNot Nothing Then

            If redSel(1) IsNot Nothing Then
                count = 2
            Else
                count = 1
            End If

        End If

        Return count

    End Function

    Function CreateDataSet() As DataSet

        ' Gives at least one slot per summary row, so every flagged row fits. For example, 5 rows
        ' give Length 15, and 15 / 2 - 1 = 6.5, which rounds to 6, giving 7 slots.
        ReDim redSel(data.Length / 2 - 1)

        Dim row As DataRow
        Dim ds As New DataSet

        'create tables & columns
        Dim tb1 As DataTable = New DataTable("SecCountTable")
        ds.Tables.Add(tb1)
        tb1.Columns.Add(New DataColumn("FlameCode"))
        tb1.Columns.Add(New DataColumn("SecondsUsed"))
        tb1.Columns.Add(New DataColumn("NumTimesUsed"))

        Dim x As Integer = 0
        Dim i As Integer = 0

        'fill tables
        For i = 0 To data.Length / 3 - 1

            ' Rows after the last written code are still Nothing, so the table ends at the first
            ' empty code.
            If data(i, 0) Is Nothing Then Exit For

            row = tb1.NewRow
            row("FlameCode") = data(i, 0)
            row("SecondsUsed") = data(i, 1)
            row("NumTimesUsed") = data(i, 2)
            tb1.Rows.Add(row)

            ' The test is inclusive. With a maximum of 10, a code used for exactly "10" seconds is
            ' flagged.
            If CDbl(data(i, 1)) >= FF.FFMaximumSeconds Then

                ' Stores the row's position in the table, not its code, so readers of SCRedSel can
                ' address the table row directly.
                redSel(x) = i.ToString
                x += 1

            End If

        Next

        Return ds

    End Function

    Private Function getCRData() As String(,)

        Dim cues() As Cue = FF.FFCueList
        Dim FlameCodes() As String
        Dim SummaryDB(,) As String

        Dim timesSecs() As String = arrangeTimes(cues)
        ' getFlameCodes must run before the ReDim below because it sets TotalRows.
        FlameCodes = getFlameCodes(cues)

        ' The upper bound TotalRows gives TotalRows + 1 rows of three columns: code, seconds and
        ' uses.
        ReDim SummaryDB(TotalRows, 2)

        'SINGLE CODES:
        SummaryDB = addSingleCodes(SummaryDB, FlameCodes, cues)

        'GROUP CODES:
        SummaryDB = addGroupCodes(SummaryDB, FlameCodes, cues)

        Return SummaryDB

    End Function

    'single codes:

    Private Function addSingleCodes(ByVal SummaryDB(,) As String, ByVal FlameCodes() As String, ByVal cues() As Cue) As String(,)

        Dim pos As Integer

        ' FlameCodes is indexed by the same i as the rows of SummaryDB, so each distinct code gets
        ' one pass.
        For i As Integer = 0 To SummaryDB.Length / 3 - 1 'for each that a code is found in FlameCodes

            ' Nothing slots appear where getFlameCodes skipped a duplicate, so they are passed
            ' over here.
            If FlameCodes(i) <> Nothing AndAlso isSingleCode(FlameCodes(i)) Then

                ' A code already present keeps its first row, so each code gets a single row.
                pos = arrayContainsCode(SummaryDB, FlameCodes(i))

                If pos = -1 Then

                    SummaryDB(lastArrayPos, 0) = FlameCodes(i)

                    SummaryDB(lastArrayPos, 1) = CStr(getTotalSeconds(cues, FlameCodes(i)))

                    SummaryDB(lastArrayPos, 2) = CStr(getFlameCodeCount(cues, FlameCodes(i)))

                    lastArrayPos += 1

                End If

            End If

        Next

        Return SummaryDB

    End Function

    Private Function isSingleCode(ByVal code As String) As Boolean

        Dim singlecode As Boolean = False

        If code.Contains("YEL_") Or code.Contains("BLU_") Or code.Contains("RED_") Or code.Contains("GRN_") Then singlecode = True

        Return singlecode

    End Function

    'checks in SummaryDB if array contains it already, if not, returns -1
    Private Function arrayContainsCode(ByVal SummaryDB(,) As String, ByVal code As String) As Integer

        Dim pos As Integer = -1

        For j As Integer = 0 To SummaryDB.Length / 3 - 1

            If SummaryDB(j, 0) = code Then

                pos = j

                Exit For

            End If

        Next

        Return pos

    End Function

    'group codes:

    Private Function addGroupCodes(ByVal SummaryDB(,) As String, ByVal FlameCodes() As String, ByVal cues() As Cue) As String(,)

        Dim channels() As String
        Dim TotalSecs As Double
        Dim TotalTimes As Integer

        ' Runs after addSingleCodes, so channel codes that already have rows receive the group
        ' totals on top of their own.
        For i As Integer = 0 To SummaryDB.Length / 3 - 1

            If FlameCodes(i) <> Nothing AndAlso isGroupCode(FlameCodes(i)) Then

                ' Each channel is credited with the group's full totals. For example, a group used
                ' twice for 3 seconds adds 3 seconds and 2 uses to every one of its channels.
                channels = pFlameCodes.getChannelsCodesFromGroupCode(FlameCodes(i))
                TotalSecs = getTotalSeconds(cues, FlameCodes(i))
                TotalTimes = getFlameCodeCount(cues, FlameCodes(i))
                SummaryDB = getSingleCodesFromGroupCode(SummaryDB, channels, TotalSecs, TotalTimes)

            End If

        Next

        Return SummaryDB

    End Function

    Private Function isGroupCode(ByVal code As String) As Boolean

        Dim group As Boolean = False

        'if code is a group code:
        If code.Contains("RD_") Or code.Contains("BL_") Or code.Contains("YE_") Or code.Contains("GR_") Then group = True

        Return group

    End Function

    'if code is a single code, adds addSeconds to the TotalSeconds already in FlameCodeDB, and adds addTimes to the TotalTimes already in FlameCodeDB
    Private Function getSingleCodesFromGroupCode(ByVal SummaryDB(,) As String, ByVal channels() As String, ByVal TotalSecs As Double, ByVal TotalTimes As Integer) As String(,)

        Dim found As Boolean = False

        ' A channel already in the array is updated in place; one not found is appended through
        ' addNewCodeIntoArray. For example, a row holding "3" seconds and "2" uses, with 1.5 and 1
        ' added, becomes "4.5" and "3".
        For k = 0 To channels.Length - 1

            found = False

            For j As Integer = 0 To SummaryDB.Length / 3 - 1 'for each that a code is found in cues

                If SummaryDB(j, 0) = channels(k) Then

                    SummaryDB(j, 1) = CStr(CDbl(SummaryDB(j, 1)) + TotalSecs)

                    SummaryDB(j, 2) = CStr(CInt(SummaryDB(j, 2)) + TotalTimes)
                    found = True

                End If

            Next

            ' The returned array may be a larger copy, so it replaces SummaryDB before the next
            ' channel is handled.
            If found = False Then SummaryDB = addNewCodeIntoArray(SummaryDB, channels(k), TotalSecs, TotalTimes)

        Next

        Return SummaryDB

    End Function

    Private Function addNewCodeIntoArray(ByVal SummaryDB(,) As String, ByVal code As String, ByVal TotalSecs As Double, ByVal TotalTimes As Integer) As String(,)

        'if array full, make it bigger
        If lastArrayPos >= SummaryDB.Length / 3 - 1 Then SummaryDB = makeArrayBigger(SummaryDB)

        SummaryDB(lastArrayPos, 0) = code
        SummaryDB(lastArrayPos, 1) = CStr(TotalSecs)
        SummaryDB(lastArrayPos, 2) = CStr(TotalTimes)
        lastArrayPos += 1

        Return SummaryDB
    End Function

    Private Function makeArrayBigger(ByVal SummaryDB(,) As String) As String(,)

        ' The upper bound is twice the old row count, so 5 rows become 11; the old rows are copied
        ' into the same indexes.
        Dim newArray(CInt(SummaryDB.Length / 3 * 2), 2) As String

        For i As Integer = 0 To SummaryDB.Length / 3 - 1

            newArray(i, 0) = SummaryDB(i, 0)
            newArray(i, 1) = SummaryDB(i, 1)
            newArray(i, 2) = SummaryDB(i, 2)

        Next

        Return newArray

    End Function

    Private Function getAllData(ByVal cn As OleDbConnection) As String(,)

        ' The count query gives the highest row index, so the array below has exactly one row per
        ' counted record; -1 means the count query failed.
        Dim TotalDBRows As Integer = getRowsTotal(cn)

        If TotalDBRows <> -1 Then

            Dim data(TotalDBRows, 4) As String

            Dim cm As OleDbCommand
            Dim dr As OleDbDataReader = Nothing

            cn.Open()

            Dim RowCount As Integer = 0

            cm = New OleDbCommand("select ScriptTimeMS,Comment,Location,Description from FireData", cn)
            dr = cm.ExecuteReader()

            While dr.Read()

                ' Column 1 is left empty here; the columns hold time in ms, then the comment,
                ' location and description.
                data(RowCount, 0) = CStr(dr.GetInt32(0)) 'time ms
                Try
                    data(RowCount, 2) = dr.GetString(1) 'comment - comment is formatted "TimeSecs,Time Delay"
                Catch ex As Exception
                    ' A comment that GetString cannot read is replaced by "0.5" seconds.
                    data(RowCount, 2) = "0.5"
                End Try
                data(RowCount, 3) = dr.GetString(2) 'location
                data(RowCount, 4) = dr.GetString(3) 'description

                Try
                    ' The comment must parse as a number. If it does not, the reader and
                    ' connection are closed and "ERROR" in data(0, 0) marks a partial result.
                    data(RowCount, 2) = CStr(CDbl(data(RowCount, 2)))
                Catch ex As Exception
                    dr.Close()
                    cn.Close()
                    data(0, 0) = "ERROR"
                    Return data
                End Try

                RowCount += 1

            End While

            dr.Close()
            cn.Close()

            Return data

        Else

            Return Nothing

        End If


    End Function


    Private Function getRowsTotal(ByRef cn As OleDb.OleDbConnection) As Integer

        Dim total As Integer
        Dim dr As OleDbDataReader = Nothing

        cn.Open()
        ' Counts only rows with a non-null Description.
        Dim cm As New OleDbCommand("select count(Description) from FireData", cn)

        Try
            dr = cm.ExecuteReader()
        Catch ex As Exception
            ' The connection is closed before returning -1 so the caller can still use it.
            cn.Close()
            Return -1
        End Try

        While dr.Read()

            total = dr.GetInt32(0)

        End While

        dr.Close()
        cn.Close()

        ' Returns the count minus one, the upper bound that a ReDim or Dim needs.
        Return (total - 1)

    End Function

    ''' <summary>
    ''' Collects distinct codes from the cue names, splitting comma-separated names into separate
    ''' codes, and stops at the first empty cue slot. With no cues the result is Nothing. Sets
    ''' TotalRows one past the last code written.
    ''' </summary>
    Private Function getFlameCodes(ByVal cues() As Cue) As String()

        Dim codes() As String
        Dim row As Integer

        ' Only a cue array with at least one slot is processed.
        If cues.Length - 1 <> -1 Then

            ' One slot for each cue slot and one more for each comma, so every piece of a joined
            ' name fits.
            Dim pieces As Integer = cues.Length
            For Each c As Cue In cues
                If c IsNot Nothing Then pieces += c.CueName.Split(","c).Length - 1
            Next
            ReDim codes(pieces - 1)
            row = 0

            For k = 0 To cues.Length - 1

                If cues(k) Is Nothing Then Exit For

                If cues(k).CueName.Contains(",") Then
                    codes = getCodes(cues(k).CueName, codes, row)
                    ' getCodes may add none or several codes, so row is set from TotalRows to
                    ' continue one past the last code written.
                    row = TotalRows - 1
                ElseIf isIncluded(codes, cues(k).CueName) = False Then
                    codes(row) = cues(k).CueName
                    TotalRows = row + 1
                End If
                ' A duplicate name still advances row, leaving a Nothing slot, which is why later
                ' code tests each slot for Nothing.
                row += 1

            Next

        End If

        Return codes

    End Function

    Private Function getCodesArray(ByVal Fcode As String) As String()

        ' Holds up to 51 pieces, indexes 0 to 50; a piece ends at a comma or at the end of the
        ' string.
        Dim codesArray(50) As String
        Dim s As String = ""
        Dim completeString() As Char = Fcode.ToCharArray()
        Dim x As Integer = 0

        For k = 0 To completeString.Length - 1

            ' Tracing "RED_1,RED_2" gives "RED_1" with x at 6, then "RED_2" with x at 11, the
            ' length, which ends the loop.
            If x = completeString.Length Then Exit For

            For w = x To completeString.Length - 1
                If CStr(completeString(w)) = "," Then
                    x = w + 1
                    Exit For
                End If
                s &= completeString(w)
                completeString(w) = ""
                If w = completeString.Length - 1 Then x = w + 1
            Next

            codesArray(k) = s
            s = ""

        Next

        Return codesArray

    End Function

    ''' <summary>
    ''' rowsInfo is an array reference, so writes land in the caller's array as well as the one
    ''' returned. Each comma-separated piece not already present is written at position, and
    ''' TotalRows moves past it.
    ''' </summary>
    Private Function getCodes(ByVal cueName As String, ByVal rowsInfo() As String, ByVal position As Integer) As String()

        Dim code As String = ""
        Dim completeString() As Char = cueName.ToCharArray()
        Dim x As Integer = 0

        For k = 0 To completeString.Length - 1

            If x = completeString.Length Then Exit For

            For w = x To completeString.Length - 1
                If CStr(cueName.Chars(w)) = "," Then
                    x = w + 1
                    Exit For
                End If
                code &= completeString(w)
                completeString(w) = ""
                If w = completeString.Length - 1 Then x = w + 1
            Next

            If isIncluded(rowsInfo, code) = False Then
                rowsInfo(position) = code
                TotalRows = position + 1
                position += 1
            End If

            code = ""

        Next

        Return rowsInfo

    End Function

    Private Function isIncluded(ByVal rowsInfo() As String, ByVal cueID As String) As Boolean

        Dim included As Boolean = False

        For k = 0 To rowsInfo.Length - 1

            ' Empty slots are skipped, so gaps left by duplicates never match.
            If rowsInfo(k) IsNot Nothing AndAlso rowsInfo(k) = cueID Then

                included = True
                Exit For

            End If

        Next


        Return included

    End Function

    Private Function arrangeTimes(ByVal cues() As Cue) As String()

        Dim TimesSecs(cues.Length - 1) As String

        ' Slot 0 stays Nothing. Slot k holds the gap between the first times of cue k and cue k -
        ' 1; for example, 12.5 and 10 give "2.5". The loop stops at the first empty cue.
        For k = 1 To cues.Length - 1

            If cues(k) Is Nothing Then Exit For
            TimesSecs(k) = CStr(cues(k).CueTimes(0) - cues(k - 1).CueTimes(0))

        Next

        Return TimesSecs

    End Function

    Private Function convertTimes(ByVal data(,) As String) As String(,)

        Dim secs As Integer

        ' Each row has five columns, so Length / 5 is the row count.
        For j As Integer = 0 To data.Length / 5 - 1

            If j = 0 Then
                ' secs is an Integer, so the result is rounded. For example, "12345" gives 12345 *
                ' 10 / 1000 = 123.45, stored as "123".
                secs = CDbl(data(j, 0)) * 10 / 1000
            Else
                secs = CDbl(data(j, 1)) * 10 / 1000
            End If

            data(j, 1) = CStr(secs)

        Next

        Return data

    End Function

    Private Function getTotalSeconds(ByVal cues() As Cue, ByVal code As String) As Double

        Dim secs As Double = 0
        Dim pos As Integer


        For k = 0 To cues.Length - 1

            If cues(k) Is Nothing Then Exit For

            pos = ContainsCode(cues(k), code)

            ' ContainsCode returns -2 when the code is absent, -1 for a whole-name match, which
            ' adds the cue's full time, and otherwise the code's position in a comma list.
            If pos <> -2 Then

                If pos = -1 Then
                    secs += cues(k).CueTimes(2)
                Else
                    secs += getTime(cues(k), pos)
                End If

            End If

        Next

        Return secs

    End Function

    Private Function getTime(ByVal cue As Cue, ByVal pos As Integer) As Double

        Dim s As String = ""
        Dim stringtimes As String
        Dim doubletimes(50) As Double
        Dim cha() As Char
        Dim x As Integer

        stringtimes = cue.CueTimes(2).ToString

        cha = stringtimes.ToCharArray()
        x = 0

        For j = 0 To cha.Length - 1

            If x = cha.Length Then Exit For

            For w As Integer = x To cha.Length - 1
                'find next ","
                If CStr(cha(w)) = "," Then
                    x = w + 1
                    Exit For
                End If
                s &= cha(w)
                cha(w) = ""
                If w = cha.Length - 1 Then x = w + 1
            Next

            ' Each comma piece of the cue's third time value becomes one number in doubletimes.
            doubletimes(j) = CDbl(s)
            s = ""

        Next

        ' A zero piece falls back to the first time. For example, "2,0,3" at position 1 gives 2. A
        ' position beyond the pieces also reads 0, so it falls back the same way.
        If doubletimes(pos) = 0 Then
            Return doubletimes(0)
        Else
            Return doubletimes(pos)
        End If

    End Function

    Private Function ContainsCode(ByVal cue As Cue, ByVal code As String) As Integer

        Dim Codes() As String
        Dim foundcue As Integer = -2

        ' A substring hit is confirmed against whole pieces. With code "RED_1", the name
        ' "RED_10,BLU_2" contains it, but no piece equals it, so the result stays -2.
        If cue.CueName.Contains(code) Then

            If cue.CueName = code Then

                foundcue = -1

            ElseIf cue.CueName.Contains(",") Then

                Codes = getCodesArray(cue.CueName)

                For j = 0 To Codes.Length - 1

                    If Codes(j) Is Nothing Then Exit For

                    If Codes(j) = code Then

                        foundcue = j

                        Exit For

                    End If
                Next

            End If

        End If

        Return foundcue

    End Function


    Private Function getFlameCodeCount(ByVal cues() As Cue, ByVal code As String) As Integer

        Dim count As Integer = 0

        For j = 0 To cues.Length - 1

            If cues(j) IsNot Nothing Then

                ' Matching here is by substring. With code "RED_1", a cue named "RED_10" is
                ' counted.
                If cues(j).CueName.Contains(code) Then

                    count += 1

                End If

            End If

        Next

        Return count

    End Function

    ''' <summary>
    ''' Returns True only if the eleventh line of the file reads "MAXSECS:" followed by the current
    ''' maximum, the line that FFMng reads it from.
    ''' </summary>
    Function saveMaxSecs(ByVal FF As FlamesFile) As Boolean

        Dim s As String
        Dim saved As Boolean = False

        ' The file is rewritten first, then read back to confirm the eleventh line.
        getLines(FF)

        Dim sr As IO.StreamReader = IO.File.OpenText(FF.FFSCLFilePath)

        ' After these eleven reads, s holds the line at index 10, the one getLines replaced.
        For i As Integer = 0 To 10
            s = sr.ReadLine
        Next

        If s = "MAXSECS:" & FF.FFMaximumSeconds.ToString Then saved = True


        sr.Close()

        Return saved

    End Function

    ''' <summary>
    ''' Reads every line of the file, replaces the eleventh with the maximum and writes them all
    ''' back over the file, which Create empties first.
    ''' </summary>
    Private Sub getLines(ByVal FF As FlamesFile)

        Dim streamRead As IO.FileStream = New IO.FileStream(FF.FFSCLFilePath, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
        Dim readerFile As New System.IO.StreamReader(streamRead)

        ' The array is sized by a separate full read of the file, so the file's line count decides
        ' how many ReadLine calls follow.
        Dim allData(IO.File.ReadAllLines(FF.FFSCLFilePath).Length - 1) As String
        Dim s As String

        For i As Integer = 0 To allData.Length - 1
            allData(i) = readerFile.ReadLine
        Next
        ' The file must already hold at least eleven lines, or this index is out of range.
        allData(10) = "MAXSECS:" & FF.FFMaximumSeconds.ToString

        readerFile.Close()
        streamRead.Close()

        streamRead = New IO.FileStream(FF.FFSCLFilePath, IO.FileMode.Create, IO.FileAccess.Write)
        Dim writerFile As New System.IO.StreamWriter(streamRead)

        ' WriteLine ends every line with a terminator, the last included.
        For Each s In allData
            writerFile.WriteLine(s)
        Next

        writerFile.Flush()
        writerFile.Close()
        streamRead.Close()

    End Sub

End Class
