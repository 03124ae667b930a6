''' <summary>
''' Esta clase pensada como el objeto cue en VERBO
''' Sin embargo aun no esta relacionada con la clase de cuelist
''' Esta clase permite la generacion de un objeto Cue con las propiedades
''' - Name
''' - ID
''' - Syntax : Shot or Scene
''' - Funct : Create or Check
''' - list of channels transfer
''' </summary>
''' <remarks>
''' Besides of the properties, the class convert the list of channels with it
''' syntaxis into Messages array in order to be sending to the driver
''' </remarks>
Public Class Cue

#Region "Properties"
    Private ID As Integer       'Identificacion del Cue
    Private Type As String      'Identifica el tipo de Cue
    Private Funct As Integer    'Identifica que funcion se realizara 1= grabar  0= solo revision
    ''' <summary>
    ''' Declared without a type, so this is an Object array. It is exposed as is through CueTimes.
    ''' </summary>
    Private Times() 'Estado de datos
    Private Name As String      'Nombre del Cue
    Private Color As String     'Color del cue en tiempo de programacion
    Private msgStart As String
    Private msgStop As String
    ''' <summary>
    ''' This is Nothing until CueChannels is set.
    ''' </summary>
    Private Channels() As Channel
#End Region

    ''' <summary>
    ''' msgStop is built as 513 comma-separated zeros, one per slot 0 to 512. msgStart is left
    ''' Nothing until set.
    ''' </summary>
    Sub New()

        'Creacion de dos arrays como valores iniciales todos OFF
        'el primero completamente OFF stop
        For i As Integer = 0 To 512 Step 1
            ' The last value gets no trailing comma, giving 513 values and 512 commas.
            If i = 512 Then
                msgStop &= "0"
            Else
                msgStop &= "0,"
            End If
        Next

    End Sub

#Region "Methods"
    Public Property CueID() As Integer
        Get
            Return ID
        End Get
        Set(ByVal value As Integer)
            ID = value
        End Set
    End Property
    Public Property CueType() As String
        Get
            Return Type

        End Get
        Set(ByVal value As String)
            Type = value
        End Set
    End Property

    Public Property CueColor() As String
        Get
            Return Color
        End Get
        Set(ByVal value As String)
            Color = value
        End Set
    End Property

    Public Property CueFunct() As Integer
        Get
            Return Funct
        End Get
        Set(ByVal value As Integer)
            Funct = value
        End Set
    End Property

    Public Property CueTimes() As Object()
        Get
            ' Assigning to the property name sets the Get's return value.
            CueTimes = Times
        End Get
        Set(ByVal value As Object())
            Times = value
        End Set
    End Property

    Public Property CueName() As String
        Get
            Return Name
        End Get
        Set(ByVal value As String)
            Name = value
        End Set
    End Property

    Public Property CueMsgStart() As String
        Get
            Return msgStart
        End Get
        Set(ByVal value As String)
            msgStart = value
        End Set
    End Property

    Public Property CueMsgStop() As String
        Get
            Return msgStop
        End Get
        Set(ByVal value As String)
            msgStop = value
        End Set
    End Property

    Public Property CueChannels() As Channel()
        Get
            Return Channels
        End Get
        Set(ByVal value As Channel())
            Channels = value
        End Set
    End Property
#End Region

End Class
