''' <summary>
''' 'En esta clase se debe definir el mensaje por cada uno de los cue firing
''' Se deben pasar dos mensajes de inicio y lugo de parada
''' con el proposito de liberar el estado en el cual se mantienen funcionando
''' los dispositivos. Incluyendo tambien el poder sacar una nueva cue sin haber
''' apagado el dispositivo de la cue anterior es recomendable crear un objeto de
''' firing cue que contenga el estado de stop
''' </summary>
''' <remarks></remarks>
Public Class CueFiring

#Region "Properties"
    Private ID As Integer           'Identificador del CUe Dentro libreria General
    Private Name As String          'Nombre que se utiliza como FN
    Private time As Integer         'Es el tiempo de Perrsistencia de la cue que se establece en el- --------------------
    Private firingTime As Integer   'Es el tiempo en el cual se lanzo la cue al front end o back end 
    ''' <summary>
    ''' Holds 513 slots, 0 to 512, so DMX channel numbers 1 to 512 index it directly. Slot 0 is
    ''' never written by generateMsg and stays 0, the null start code of DMX512 dimmer data.
    ''' </summary>
    Private msg(512) As Byte        'Mensaje que se envia para ejecutar la cue
    Private channelIDs() As Int32
    Private Fstop As Boolean
    Private intensities() As Int32
#End Region

#Region "Methods"
    ''' <summary>
    ''' Esta sobrecarga permite establecer los canles a utilizar
    ''' con una intensidad especifica para cada uno de los canales
    ''' </summary>
    ''' <remarks></remarks>
    Sub New(ByVal id As Integer, _
            ByVal name As String, _
            ByVal time As Integer, _
            ByVal channelIDs() As Integer, _
            ByVal intensities() As Integer)
        Me.ID = id
        Me.Name = name
        Me.time = time
        ' The caller's arrays are kept by reference. Changing them later alters CFIntensities but
        ' not msg, which is built once here.
        Me.intensities = intensities
        ' For an Integer field, Nothing is 0, so a cue reads as not fired until CFFiringTime is
        ' set.
        firingTime = Nothing
        Fstop = False

        Me.channelIDs = channelIDs
        For i As Integer = 0 To 512 Step 1
            msg(i) = 0
        Next
        ' This must run after intensities is assigned, because generateMsg reads Me.intensities at
        ' the same index as each channel ID.
        generateMsg(channelIDs)

    End Sub

    ''' <summary>
    ''' Esta sobrecarga permite generar un mensaje de tipo de cue de stop sin necesidad
    ''' de ingresar ningun canal.
    ''' Esta cue se genera automatica mente por el software y se lanza de forma automatica
    ''' </summary>
    ''' <remarks></remarks>
    Sub New(ByVal id As Integer, _
            ByVal name As String, _
            ByVal time As Integer)
        Me.ID = id
        Me.Name = name
        Me.time = time
        firingTime = Nothing
        ' A stop cue keeps all 513 slots at 0. channelIDs and intensities stay Nothing, so
        ' CFIntensities returns Nothing here.
        Fstop = True

        For i As Integer = 0 To 512 Step 1
            msg(i) = 0
        Next

    End Sub

    ''' <summary>
    ''' Obtiene la ID de la cueFiring
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CFID() As Integer
        Get
            Return ID
        End Get
    End Property

    ''' <summary>
    ''' Informa si la Cue es un fire de Stop
    ''' que sirve para poder detener las cues de una forma correcta
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CFstop() As Boolean
        Get
            Return Fstop
        End Get
    End Property

    ''' <summary>
    ''' Permeite informarle a la clase QLabCue las intensities que hacen parte de la cueFiring
    ''' debido a que esta definido de forma privada los intensities originales de la cueFiring
    ''' solo son de lectura
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CFIntensities() As Integer()
        Get
            Return intensities
        End Get
    End Property

    ''' <summary>
    ''' Modifca el Nombre de la Cue, permitiendo que salga automaticamente 
    ''' optimizada a acomodarse para syntax de cue en VERBO
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CFName() As String
        Get
            Return Name
        End Get
        Set(ByVal value As String)
            Name = value
        End Set
    End Property

    ''' <summary>
    ''' Modifica el tiempo de persistencia de la cue en el front end
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CFTime() As Integer
        Get
            Return time
        End Get
        Set(ByVal value As Integer)
            time = value
        End Set
    End Property

    ''' <summary>
    ''' Todo mensaje tiene un tiempo de firing que se define 
    ''' estableciendo al momento del mismo y que nos indica cual 
    ''' es el mensaje que se dispara como el ultimo mensaje dentro 
    ''' del front end permitiendo terminar la cue con el tiempo fromT
    ''' establecido
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CFFiringTime() As Integer
        Get
            Return firingTime
        End Get
        Set(ByVal value As Integer)
            firingTime = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene el mensaje elaborado a partir de los valores de canales
    ''' e intensidades aplicadas
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CFMsg() As Byte()
        Get
            ' This returns the internal array itself, so writes by the caller change the message
            ' this cue sends.
            Return msg
        End Get
    End Property

    ''' <summary>
    ''' Este metodo le asigna al array de manjeo de DMX la intensidad
    ''' establecida para el canal seleccionado
    ''' </summary>
    ''' <param name="channelIDs"></param>
    ''' <remarks></remarks>
    Private Sub generateMsg(ByVal channelIDs() As Integer)
        For ii As Integer = 0 To channelIDs.Length - 1 Step 1
            ' A zero channel ID ends the list, and later entries are ignored. For example, {3, 7,
            ' 0, 9} writes slots 3 and 7 only.
            If channelIDs(ii) = 0 Then Exit For

            ' An intensity outside 0 to 255 throws OverflowException. A channel ID above 512 or
            ' below 0, or an intensities array shorter than the IDs, throws
            ' IndexOutOfRangeException, and the constructor fails.
            msg(channelIDs(ii)) = CByte(intensities(ii))

        Next

    End Sub

    ''' <summary>
    ''' Devuelve de forma completa la lista de canales con las intensidades realizadas
    ''' </summary>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public Function toString() As String
        Dim cadena As String = ""
        'Cadena de Canales
        For i As Integer = 1 To msg.Length - 1 Step 1
            cadena &= msg(i).ToString
        Next

        Return "ID: " & ID.ToString & _
                " Name: " & Name & _
                " Time: " & time.ToString & _
                " Firing Time: " & firingTime.ToString & _
                " Channels: " & cadena

    End Function

#End Region

End Class
