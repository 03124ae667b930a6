' Stand-in for the Jet OLE DB provider, which Mono lacks: the System.Data.OleDb classes that
' FlameCodes and SecsCount use, built into the program only off Windows. The connection's Data
' Source is a DataSet XML file (stubs/Data.dat, copied beside the program), and a query of the
' form "select <column> from <table> [where <column>=?]" is answered from its tables.
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Private ReadOnly dataSource As String
        Friend Tables As DataTableCollection

        Public Sub New(ByVal connectionString As String)
            dataSource = Regex.Match(connectionString, "Data Source=([^;]*)").Groups(1).Value
        End Sub

        Public Sub Open()
            Dim ds As New DataSet
            ds.ReadXml(dataSource)
            Tables = ds.Tables
        End Sub

        Public Sub Close()
            Tables = Nothing
        End Sub
    End Class

    Public Class OleDbCommand
        Private ReadOnly sql As String
        Private ReadOnly connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            Me.sql = sql
            Me.connection = connection
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Dim query As Match = Regex.Match(sql, "^select (\w+) from (\w+)(?: where (\w+)=\?)?$", RegexOptions.IgnoreCase)
            Dim values As New List(Of Object)
            If Not query.Success Then Throw New NotSupportedException("Query not supported: " & sql)
            For Each row As DataRow In connection.Tables(query.Groups(2).Value).Rows
                If Not query.Groups(3).Success OrElse row(query.Groups(3).Value).Equals(Parameters(0)) Then
                    values.Add(row(query.Groups(1).Value))
                End If
            Next
            Return New OleDbDataReader(values)
        End Function
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of Object)

        Public Sub AddWithValue(ByVal name As String, ByVal value As Object)
            Add(value)
        End Sub
    End Class

    ''' <summary>
    ''' Reads the one column that the query selected, a row at a time.
    ''' </summary>
    Public Class OleDbDataReader
        Private ReadOnly values As List(Of Object)
        Private position As Integer = -1

        Friend Sub New(ByVal values As List(Of Object))
            Me.values = values
        End Sub

        Public Function Read() As Boolean
            position += 1
            Return position < values.Count
        End Function

        Public Function GetString(ByVal ordinal As Integer) As String
            Return CStr(values(position))
        End Function

        Public Function GetInt32(ByVal ordinal As Integer) As Integer
            Return CInt(values(position))
        End Function

        Public Sub Close()
        End Sub
    End Class

End Namespace
