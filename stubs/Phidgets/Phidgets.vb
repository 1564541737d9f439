' Stand-in for the Phidgets device library (a hardware library that is not available here).
' InterfaceKit simulates one board: open attaches it and raises Attach (a network open raises
' ServerConnect first), close detaches it and raises Detach, and setting an output stores the
' value and raises OutputChange. It holds only the members the program calls.
Namespace Phidgets

    Public Class Phidget
        Public Shared ReadOnly Property LibraryVersion As String
            Get
                ' A fixed text here, where the real library reports its own version.
                Return "Phidgets stand-in"
            End Get
        End Property
    End Class

    Public Class InterfaceKit
        Inherits Phidget

        Private Const DefaultSerial As Integer = 1
        Private ReadOnly _sensors As InterfaceKitAnalogSensor() = Enumerable.Range(0, 8).Select(Function(i) New InterfaceKitAnalogSensor).ToArray()
        Private ReadOnly _outputs(7) As Boolean

        Public Event Attach(ByVal sender As Object, ByVal e As Events.AttachEventArgs)
        Public Event Detach(ByVal sender As Object, ByVal e As Events.DetachEventArgs)
        Public Event [Error](ByVal sender As Object, ByVal e As Events.ErrorEventArgs)
        Public Event SensorChange(ByVal sender As Object, ByVal e As Events.SensorChangeEventArgs)
        Public Event InputChange(ByVal sender As Object, ByVal e As Events.InputChangeEventArgs)
        Public Event OutputChange(ByVal sender As Object, ByVal e As Events.OutputChangeEventArgs)
        Public Event ServerConnect(ByVal sender As Object, ByVal e As Events.ServerConnectEventArgs)
        Public Event ServerDisconnect(ByVal sender As Object, ByVal e As Events.ServerDisconnectEventArgs)

        Public ReadOnly Property Attached As Boolean
        Public ReadOnly Property SerialNumber As Integer
        Public ReadOnly Property Name As String = "InterfaceKit (simulated)"

        Public ReadOnly Property sensors(ByVal index As Integer) As InterfaceKitAnalogSensor
            Get
                Return _sensors(index)
            End Get
        End Property

        Public Property outputs(ByVal index As Integer) As Boolean
            Get
                Return _outputs(index)
            End Get
            Set(ByVal value As Boolean)
                ' This stub never checks that a board is attached, unlike the real library, which
                ' throws PhidgetException when a device that is not attached is used.
                _outputs(index) = value
                RaiseEvent OutputChange(Me, New Events.OutputChangeEventArgs(index, value))
            End Set
        End Property

        Public Sub open()
            open(DefaultSerial)
        End Sub

        ''' <summary>
        ''' Attaches at once and raises Attach before returning, while the real library's open
        ''' returns without waiting and attaches later, once the device is found.
        ''' </summary>
        Public Sub open(ByVal serial As Integer)
            _SerialNumber = serial
            _Attached = True
            RaiseEvent Attach(Me, New Events.AttachEventArgs)
        End Sub

        Public Sub open(ByVal address As String, ByVal port As Integer, ByVal password As String)
            open(DefaultSerial, address, port, password)
        End Sub

        Public Sub open(ByVal serial As Integer, ByVal address As String, ByVal port As Integer, ByVal password As String)
            RaiseEvent ServerConnect(Me, New Events.ServerConnectEventArgs)
            open(serial)
        End Sub

        Public Sub close()
            If _Attached Then
                _Attached = False
                RaiseEvent Detach(Me, New Events.DetachEventArgs)
            End If
        End Sub
    End Class

    Public Class InterfaceKitAnalogSensor
        Public Property Sensitivity As Integer
    End Class

    Public Class Manager
        Public Event Attach(ByVal sender As Object, ByVal e As Events.AttachEventArgs)
        Public Event Detach(ByVal sender As Object, ByVal e As Events.DetachEventArgs)
        Public Event ServerConnect(ByVal sender As Object, ByVal e As Events.ServerConnectEventArgs)
        Public Event ServerDisconnect(ByVal sender As Object, ByVal e As Events.ServerDisconnectEventArgs)
    End Class

    Public Class PhidgetException
        Inherits Exception

        Public ReadOnly Property Code As Integer
        Public ReadOnly Property Description As String
        Public ReadOnly Property Type As Integer

        Public Sub New(ByVal description As String, ByVal code As Integer)
            MyBase.New(description)
            _Description = description
            _Code = code
        End Sub
    End Class

End Namespace
