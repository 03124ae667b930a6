''' <summary>
''' Shows a FlamesFile's cues in one grid and, beside it, a 208-column channel grid where each cue's
''' channels are painted in their colour, with separate one-row strips (DGV and DGV2) showing the
''' column titles above them. On load only the title strips are built and the scroll handlers are
''' wired. getFlamesFile must then be called to bind the cue data and then the channel data, in that
''' order, because the channel painting loop is bounded by the cue grid's row count. Vertical
''' scrolling keeps DGVCues and DGVChannels on the same first row, and horizontal scrolling keeps
''' DGV2 and DGVChannels on the same first column.
''' </summary>
Public Class CueList
    ''' <summary>
    ''' Set only by getFlamesFile; showCueList and showChannelsList read it, so they must not run
    ''' before a file has been passed in.
    ''' </summary>
    Dim FF As FlamesFile
    Private nTotalPages As Integer
    Private nPageSize As Integer = 13
    Private nPageCounter As Integer = 0
    Private nStartPosition As Integer = 0
    Private nTotalFileRows As Integer = 0

    Private Sub Cue_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        showDGV1() ' initial form setup before loading the file
        showDGV2()
        ' The scroll handlers are attached here with AddHandler rather than with Handles clauses,
        ' so one grid's Scroll event can feed both the vertical and the horizontal sync.
        AddMyScrollEventHandlers()
    End Sub

    Private Sub Cue_List_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Sizes follow the PCues panel: the channel grid gets the panel width minus 465, which
        ' leaves room for the 418-wide cue grid. For example, a 1000x500 panel gives a 535x439
        ' channel grid, with the vertical bar placed at its right edge.
        Dim sz As System.Drawing.Size = Me.PCues.Size

        DGVCues.Size = New System.Drawing.Size(418, sz.Height - 61)
        DGVChannels.Size = New System.Drawing.Size(sz.Width - 465, sz.Height - 61)
        DGV2.Size = New System.Drawing.Size(sz.Width - 465, 25)
        VScrollBar1.Size = New System.Drawing.Size(17, DGVChannels.Size.Height)
        HScrollBar1.Size = New System.Drawing.Size(DGVChannels.Size.Width, 17)
        VScrollBar1.Location = New System.Drawing.Point(DGVChannels.Location.X + DGVChannels.Size.Width, 34)
        HScrollBar1.Location = New System.Drawing.Point(HScrollBar1.Location.X, DGVChannels.Location.Y + DGVChannels.Size.Height)
    End Sub

    ''' <summary>
    ''' The one data row repeats the column names and the real headers are hidden, so this grid acts
    ''' as a title strip. Its widths of 40/75/80/60/160 match DGVCues so the titles line up with the
    ''' cue columns.
    ''' </summary>
    Private Sub showDGV1() ' just set up the formats for the DGVs Appearance before loading..
        Dim myDS As New DataSet
        Dim myDT As New DataTable("CueTable")
        myDS.Tables.Add(myDT)
        myDT.Columns.Add(New DataColumn("Cue"))
        myDT.Columns.Add(New DataColumn("Function"))
        myDT.Columns.Add(New DataColumn("Times"))
        myDT.Columns.Add(New DataColumn("Duration"))
        myDT.Columns.Add(New DataColumn("Name"))

        Dim myDR As DataRow

        myDR = myDT.NewRow
        myDR.Item("Cue") = "Cue"
        myDR.Item("Function") = "Function"
        myDR.Item("Times") = "Times"
        myDR.Item("Duration") = "Duration"
        myDR.Item("Name") = "Name"

        myDT.Rows.Add(myDR)

        Dim myCS As New DataGridViewCellStyle
        myCS.BackColor = Color.Beige
        myCS.Font = New Font("Verdana", 8, FontStyle.Bold)
        DGV.ColumnHeadersDefaultCellStyle = myCS
        DGV.DataSource = Nothing
        DGV.ColumnHeadersVisible = True
        DGV.AllowUserToAddRows = True
        DGV.AllowUserToDeleteRows = True

        DGV.DataSource = myDS.Tables(0)
        DGV.Columns(0).Width = 40
        DGV.Columns(0).HeaderText = "Cue"
        DGV.Columns(1).Width = 75
        DGV.Columns(1).HeaderText = "Function"
        DGV.Columns(2).Width = 80
        DGV.Columns(2).HeaderText = "Times"
        DGV.Columns(3).Width = 60
        DGV.Columns(3).HeaderText = "Duration"
        DGV.Columns(4).Width = 160
        DGV.Columns(4).HeaderText = "Name"

        DGV.ColumnHeadersVisible = False
        DGV.RowHeadersVisible = False
        DGV.AllowUserToAddRows = False
        DGV.AllowUserToOrderColumns = False
        DGV.AllowUserToDeleteRows = False
    End Sub

    ''' <summary>
    ''' Builds the channel title strip as one row holding 1 to 208, with 20-pixel columns that match
    ''' the DGVChannels widths set in showChannelsList.
    ''' </summary>
    Private Sub showDGV2()
        Dim myDS As New DataSet
        Dim myDT As New DataTable("CueTable")
        myDS.Tables.Add(myDT)
        For k = 1 To 208
            myDT.Columns.Add(New DataColumn(k.ToString))
        Next
        Dim myDR As DataRow
        myDR = myDT.NewRow
        For k = 1 To 208
            myDR.Item(k.ToString) = k.ToString
        Next
        myDT.Rows.Add(myDR)

        Dim myCS As New DataGridViewCellStyle
        myCS.BackColor = Color.Beige
        myCS.Font = New Font("Verdana", 8, FontStyle.Bold)
        DGV2.ColumnHeadersDefaultCellStyle = myCS
        DGV2.DataSource = Nothing
        DGV2.ColumnHeadersVisible = True
        DGV2.AllowUserToAddRows = True
        DGV2.AllowUserToDeleteRows = True

        DGV2.DataSource = myDS.Tables(0)
        Dim k2 As Integer = 1
        For k = 0 To 207
            DGV2.Columns(k).Width = 20
            DGV2.Columns(k).HeaderText = k2.ToString
            k2 += 1
        Next

        DGV2.ColumnHeadersVisible = False
        DGV2.RowHeadersVisible = False
        DGV2.AllowUserToAddRows = False
        DGV2.AllowUserToOrderColumns = False
        DGV2.AllowUserToDeleteRows = False
    End Sub

    Public Sub getFlamesFile(ByVal flames As FlamesFile)
        FF = flames
        showCueList()
        showChannelsList()
        ' The maximum is two more than the cue row count, so the bar's range is slightly larger
        ' than the number of rows it maps onto in vScrollBar1_Scroll.
        VScrollBar1.Maximum = DGVCues.RowCount + 2
    End Sub

    Private Sub showCueList()
        Dim myCS As New DataGridViewCellStyle
        myCS.BackColor = Color.Beige
        myCS.Font = New Font("Verdana", 8, FontStyle.Bold)
        DGVCues.ColumnHeadersDefaultCellStyle = myCS
        DGVCues.DataSource = Nothing
        DGVCues.ColumnHeadersVisible = True
        DGVCues.AllowUserToAddRows = True
        DGVCues.AllowUserToDeleteRows = True

        ' getCuesDataSet returns an array of data sets, and only the first table of the second
        ' element is shown.
        Dim myDS() As DataSet = FF.getCuesDataSet
        DGVCues.DataSource = myDS(1).Tables(0)
        DGVCues.Columns(0).Width = 40
        DGVCues.Columns(0).HeaderText = "Cue"
        DGVCues.Columns(1).Width = 75
        DGVCues.Columns(1).HeaderText = "Function"
        DGVCues.Columns(2).Width = 80
        DGVCues.Columns(2).HeaderText = "Times"
        DGVCues.Columns(3).Width = 60
        DGVCues.Columns(3).HeaderText = "Duration"
        DGVCues.Columns(4).Width = 160
        DGVCues.Columns(4).HeaderText = "Name"
        PCues.Visible = True
        DGVCues.ColumnHeadersVisible = False
        DGVCues.RowHeadersVisible = False
    End Sub
    Private Sub showChannelsList()
        Dim myCS As New DataGridViewCellStyle
        myCS.BackColor = Color.Beige
        myCS.Font = New Font("Verdana", 8, FontStyle.Bold)
        DGVChannels.ColumnHeadersDefaultCellStyle = myCS
        DGVChannels.DataSource = Nothing
        DGVChannels.ColumnHeadersVisible = True
        DGVChannels.AllowUserToAddRows = True
        DGVChannels.AllowUserToDeleteRows = True

        Dim myDS As DataSet = FF.getChannelsDataSet
        DGVChannels.DataSource = myDS.Tables(0)
        Dim k2 As Integer = 1
        ' The channel table must have at least 208 columns, or indexing Columns(k) fails.
        For k = 0 To 207
            DGVChannels.Columns(k).Width = 20
            DGVChannels.Columns(k).HeaderText = k2.ToString
            k2 += 1
        Next
        PCues.Visible = True
        Dim k3 As Integer = 0
        ' Reads cues from FFCueList index 1 upward and stops at the first empty slot. k3 is the
        ' channel-grid row and advances only for cues that have a channel array, so a cue without
        ' channels takes no row.
        For k = 1 To DGVCues.Rows.Count - 1
            If FF.FFCueList(k) Is Nothing Then
                Exit For
            End If
            Dim channels() As Channel = FF.FFCueList(k).CueChannels
            If Not channels Is Nothing Then
                ' Stops at the first empty channel entry. ChanID is 1-based, so a channel with
                ' ChanID 5 and colour "Red" on the first painted cue colours row 0, column 4.
                For k4 = 0 To channels.Length - 1
                    If channels(k4) Is Nothing Then
                        Exit For
                    End If
                    paintCell(k3, channels(k4).ChanID - 1, channels(k4).ChanColor)
                Next
                k3 += 1
            End If
        Next

        DGVChannels.ColumnHeadersVisible = False
        DGVChannels.RowHeadersVisible = False
    End Sub

    Private Sub paintCell(ByVal row As Integer, ByVal cell As Integer, ByVal color As String)
        ' Yellow changes only the background and keeps the default text colour. "White" uses
        ' WhiteSmoke, Shutter and Twinkler both use Beige, and any other name leaves the cell
        ' unchanged.
        Select Case color
            Case "Red"
                DGVChannels.Rows(row).Cells(cell).Style.BackColor = System.Drawing.Color.Red
                DGVChannels.Rows(row).Cells(cell).Style.ForeColor = System.Drawing.Color.White
            Case "Yellow"
                DGVChannels.Rows(row).Cells(cell).Style.BackColor = System.Drawing.Color.Yellow
            Case "Green"
                DGVChannels.Rows(row).Cells(cell).Style.BackColor = System.Drawing.Color.Green
                DGVChannels.Rows(row).Cells(cell).Style.ForeColor = System.Drawing.Color.White
            Case "Blue"
                DGVChannels.Rows(row).Cells(cell).Style.BackColor = System.Drawing.Color.Blue
                DGVChannels.Rows(row).Cells(cell).Style.ForeColor = System.Drawing.Color.White
            Case "Purple"
                DGVChannels.Rows(row).Cells(cell).Style.BackColor = System.Drawing.Color.Purple
                DGVChannels.Rows(row).Cells(cell).Style.ForeColor = System.Drawing.Color.White
            Case "Aqua"
                DGVChannels.Rows(row).Cells(cell).Style.BackColor = System.Drawing.Color.Aqua
                DGVChannels.Rows(row).Cells(cell).Style.ForeColor = System.Drawing.Color.Black
            Case "White"
                DGVChannels.Rows(row).Cells(cell).Style.BackColor = System.Drawing.Color.WhiteSmoke
                DGVChannels.Rows(row).Cells(cell).Style.ForeColor = System.Drawing.Color.Black
            Case "Shutter"
                DGVChannels.Rows(row).Cells(cell).Style.BackColor = System.Drawing.Color.Beige
                DGVChannels.Rows(row).Cells(cell).Style.ForeColor = System.Drawing.Color.Black
            Case "Twinkler"
                DGVChannels.Rows(row).Cells(cell).Style.BackColor = System.Drawing.Color.Beige
                DGVChannels.Rows(row).Cells(cell).Style.ForeColor = System.Drawing.Color.Black
        End Select
    End Sub

    Private Sub DGVCues_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DGVCues.Scroll
    End Sub
    Private Sub DGVChannels_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DGVChannels.Scroll
    End Sub

    Private Sub vScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        ' This handler also receives Scroll events from both grids, so horizontal events are
        ' filtered out here and left to HScrollBar1_Scroll.
        If e.ScrollOrientation = ScrollOrientation.VerticalScroll Then
            ' Maps the bar value in proportion onto a row index using floating division and CInt
            ' rounding. With 20 rows, Maximum 22, Minimum 0 and Value 11, 20 * 11 / 22 = 10, so
            ' both grids show row 10 first. Even when a grid raised the event, the position is
            ' taken from VScrollBar1.Value.
            Dim n As Integer = CInt(DGVCues.RowCount * VScrollBar1.Value / (VScrollBar1.Maximum - VScrollBar1.Minimum))
            DGVCues.FirstDisplayedScrollingRowIndex = n
            DGVChannels.FirstDisplayedScrollingRowIndex = n
        End If
    End Sub

    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        If e.ScrollOrientation = ScrollOrientation.HorizontalScroll Then
            ' Same proportion over the columns. With 208 columns, Maximum 100, Minimum 0 and Value
            ' 50, n is 104, and both the title strip and the channel grid start at column 104.
            Dim n As Integer = CInt(DGVChannels.ColumnCount * HScrollBar1.Value / (HScrollBar1.Maximum - HScrollBar1.Minimum))
            DGV2.FirstDisplayedScrollingColumnIndex = n
            DGVChannels.FirstDisplayedScrollingColumnIndex = n

        End If
    End Sub
    Private Sub AddMyScrollEventHandlers()
        AddHandler DGVCues.Scroll, AddressOf Me.vScrollBar1_Scroll
        AddHandler DGVChannels.Scroll, AddressOf Me.vScrollBar1_Scroll
        AddHandler VScrollBar1.Scroll, AddressOf Me.vScrollBar1_Scroll
        AddHandler DGV2.Scroll, AddressOf Me.HScrollBar1_Scroll
        ' DGVChannels is attached to both handlers, so each of its Scroll events runs both of
        ' them, and the orientation checks decide which one acts.
        AddHandler DGVChannels.Scroll, AddressOf Me.HScrollBar1_Scroll
        AddHandler HScrollBar1.Scroll, AddressOf Me.HScrollBar1_Scroll
    End Sub


    Private Sub VScrollBar1_Scroll_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VScrollBar1.MouseWheel
    End Sub
End Class
