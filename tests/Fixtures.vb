Imports System.Reflection
Imports System.ComponentModel

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Reaches the program the way it joins itself: its forms' default instances and the private
''' handlers that the designer joins to the controls.
''' </summary>
Module Fixtures
    Public ReadOnly ShowFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "show.scl")
    Public ReadOnly MusicFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "show.wav")
    ''' <summary>
    ''' The example show's music, 12 s long.
    ''' </summary>
    Public ReadOnly LongMusicFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "demo.wav")
    Private Const Members As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    Sub New()
        ' The runner's own synchronization context stays, so that it never waits on a message loop
        ' that no test pumps.
        WindowsFormsSynchronizationContext.AutoInstall = False
        ' The test host's AppDomain base has no trailing separator, so FlameCodes, which appends
        ' "Data.dat" to it, looks one folder up under a joined name.
        Dim base As String = AppDomain.CurrentDomain.BaseDirectory
        If Not base.EndsWith("/") Then IO.File.Copy(IO.Path.Combine(base, "Data.dat"), base & "Data.dat", True)
    End Sub

    ''' <summary>
    ''' A copy of the test show in a folder of its own, for tests that write it.
    ''' </summary>
    Public Function CopyOfShow() As String
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(dir)
        IO.File.Copy(ShowFile, IO.Path.Combine(dir, "show.scl"))
        Return IO.Path.Combine(dir, "show.scl")
    End Function

    ''' <summary>
    ''' A show file with the test show's header and a block for each cue given as
    ''' "times|name|channels", with no closing separator.
    ''' </summary>
    Public Function ShowOf(ByVal ParamArray cues As String()) As String
        Dim path As String = CopyOfShow()
        Dim lines As New List(Of String)(IO.File.ReadAllLines(path).Take(16))
        For i = 0 To cues.Length - 1
            Dim f As String() = cues(i).Split("|"c)
            lines.AddRange({"'" & New String("*"c, 70), "CUE:" & (i + 2), "TYPE:Flame", "FUNCTION:1", "TIMES:" & f(0), "NAME:" & f(1), "NOTE:", "CHAN:" & f(2)})
        Next
        IO.File.WriteAllLines(path, lines)
        Return path
    End Function

    Public Function OpenShow(ByVal path As String) As Object()
        Return New Global.RenriRex.Controler().getFlameFileData(path)
    End Function

    ''' <summary>
    ''' The lines that the D2XX stand-in logs while action runs.
    ''' </summary>
    Public Function DeviceLog(ByVal action As Action) As String()
        Dim log As String = IO.Path.GetTempFileName()
        Environment.SetEnvironmentVariable("FTD2XX_LOG", log)
        Try
            action()
        Finally
            Environment.SetEnvironmentVariable("FTD2XX_LOG", Nothing)
        End Try
        Return IO.File.ReadAllLines(log)
    End Function

    Public Function DefaultForm(ByVal name As String) As Form
        Dim project As Type = GetType(Global.RenriRex.RenriRex).Assembly.GetType("RenriRex.My.MyProject")
        Dim forms As Object = project.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    Public Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim p As PropertyInfo = target.GetType().GetProperty(name, Members)
        If p IsNot Nothing Then Return p.GetValue(target)
        Return target.GetType().GetField(name, Members).GetValue(target)
    End Function

    ''' <summary>
    ''' Calls the handler with (Nothing, e), or with no arguments when e is Nothing.
    ''' </summary>
    Public Sub Raise(ByVal target As Object, ByVal handler As String, Optional ByVal e As EventArgs = Nothing)
        Dim method As MethodInfo = target.GetType().GetMethod(handler, Members)
        method.Invoke(target, If(method.GetParameters().Length = 0, Nothing, {Nothing, If(e, EventArgs.Empty)}))
    End Sub

    Public Sub PumpUntil(ByVal done As Func(Of Boolean), ByVal milliseconds As Integer)
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Do Until done() OrElse clock.ElapsedMilliseconds > milliseconds
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub

    ''' <summary>
    ''' The main window as the program starts it, with the test show opened through File > Open.
    ''' </summary>
    Public Function MainWithShow(Optional ByVal path As String = Nothing) As Form
        Dim main As Form = DefaultForm("RenriRex")
        main.Show()
        Dim dialog As Object = Member(main, "OpenFD")
        dialog.FileName = If(path, ShowFile)
        Raise(main, "OpenFD_FileOk", New CancelEventArgs)
        Return main
    End Function
End Module
