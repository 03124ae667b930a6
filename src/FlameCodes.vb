''' <summary>
''' Copies Data.dat from the application folder to Data.mdb when constructed, replacing any earlier
''' copy, and points one Jet OLE DB connection at that copy. Each lookup opens the shared
''' connection, runs a parameterised query on the Flame table keyed by code, and closes it in
''' Finally, so lookups must not run at the same time. getChannels and getYellowCode only forward to
''' the query methods. RemoveMDB deletes the working copy, so it belongs after the last lookup.
''' </summary>
Public Class FlameCodes
    Dim MDBPath As String = System.AppDomain.CurrentDomain.BaseDirectory + "Data.mdb" 'path to db
    Dim DataPath As String = System.AppDomain.CurrentDomain.BaseDirectory + "Data.dat" 'path to db
    Dim cn As System.Data.OleDb.OleDbConnection

    Sub New()
        ' File.Copy without overwrite throws if the target exists, so a leftover copy is deleted
        ' first.
        If (IO.File.Exists(MDBPath)) Then
            IO.File.Delete(MDBPath)
        End If
        IO.File.Copy(DataPath, MDBPath)
        cn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + MDBPath)
    End Sub

    Sub RemoveMDB()
        IO.File.Delete(MDBPath)
    End Sub

    Public Function getChannelsFromCode(ByVal code As String) As String
        Dim ReturnValue As String
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim rd As System.Data.OleDb.OleDbDataReader = Nothing


        ReturnValue = ""
        cn.Open()
        ' The connection is closed even when the query fails, so the next call can open it again.
        Try
            cmd = New System.Data.OleDb.OleDbCommand("select channels from Flame where code=?", cn)
            ' OleDb binds parameters by position, so the name is not used; Nothing becomes "",
            ' which matches only rows whose code is empty.
            cmd.Parameters.AddWithValue("@code", If(code, ""))

            rd = cmd.ExecuteReader

            ' When several rows match, the last one read wins; with no match the result stays "".
            While rd.Read()
                ReturnValue = rd.GetString(0)
            End While
        Finally
            cn.Close()
        End Try
        Return ReturnValue

    End Function

    Public Function convertColorToYellowCode(ByVal code As String) As String
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim rd As System.Data.OleDb.OleDbDataReader = Nothing
        Dim ReturnValue As String = ""

        cn.Open()
        Try
            cmd = New System.Data.OleDb.OleDbCommand("select yellowCode from Flame where code=?", cn)
            cmd.Parameters.AddWithValue("@code", If(code, ""))

            rd = cmd.ExecuteReader

            While rd.Read()
                ReturnValue = rd.GetString(0)
            End While
        Finally
            cn.Close()
        End Try
        Return ReturnValue

    End Function

    Function getChannelsCodesFromGroupCode(ByVal code As String) As String()
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim rd As System.Data.OleDb.OleDbDataReader = Nothing
        Dim counter As Integer
        ' Seven slots (0 to 6); slots that no row fills stay Nothing, and every filled slot equals
        ' the input code because the query selects code by code.
        Dim ReturnValues(6) As String


        cn.Open()
        Try
            counter = 0
            cmd = New System.Data.OleDb.OleDbCommand("select code from Flame where code=?", cn)
            cmd.Parameters.AddWithValue("@code", If(code, ""))

            rd = cmd.ExecuteReader

            While rd.Read()
                ReturnValues(counter) = rd.GetString(0)
                counter = counter + 1
            End While
        Finally
            cn.Close()
        End Try
        Return ReturnValues
    End Function

    Public Function getChannels(ByVal code As String) As String
        Return getChannelsFromCode(code)
    End Function

    Public Function getYellowCode(ByVal code As String) As String
        Return convertColorToYellowCode(code)
    End Function

    Function isGroupCode(ByVal code As String) As Boolean
        Dim returnvalues As Boolean = False
        ' The test is case-sensitive substring matching, so "xRD1" gives True and "rd" gives
        ' False; a Nothing code throws NullReferenceException.
        If (code.Contains("RD") Or code.Contains("BL") Or code.Contains("YE") Or code.Contains("GR")) Then returnvalues = True
        Return returnvalues
    End Function


End Class
