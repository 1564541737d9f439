' A gate (Door) of channels (DoorChannel), used by MainForm's gate test. MainForm sets a door's
' State from its channels according to its PortType; State raises StateChanged, so controls and
' channels bound to it follow. A channel is bound through DataBindings (to a control or to another
' door's State) and calls its StateHandler whenever IsActive changes. Both carry the number of
' their door (DoorNumber), which MainForm's handler reads from its sender.
Public Class Door
    Public ReadOnly Property Channels As New List(Of DoorChannel)
    Public ReadOnly Property DoorNumber As String
    Public Property PortType As String
    Public Event StateChanged As EventHandler
    Private _state As Boolean

    Public Sub New(ByVal state As Boolean, ByVal doorNumber As String)
        _state = state
        _DoorNumber = doorNumber
    End Sub

    Public Property State As Boolean
        Get
            Return _state
        End Get
        Set(ByVal value As Boolean)
            If value <> _state Then
                _state = value
                RaiseEvent StateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' For Each over a door gives its channels.
    Public Function GetEnumerator() As List(Of DoorChannel).Enumerator
        Return Channels.GetEnumerator()
    End Function
End Class

Public Class DoorChannel
    Inherits System.ComponentModel.Component
    Implements IBindableComponent

    Public ReadOnly Property Name As String
    Public ReadOnly Property DoorNumber As Integer
    Public Property StateHandler As EventHandler
    Private _isActive As Boolean
    Private _bindings As ControlBindingsCollection
    Private _bindingContext As BindingContext

    Public Sub New(ByVal name As String, ByVal isActive As Boolean, ByVal doorNumber As Integer)
        _Name = name
        _isActive = isActive
        _DoorNumber = doorNumber
    End Sub

    Public Property IsActive As Boolean
        Get
            Return _isActive
        End Get
        Set(ByVal value As Boolean)
            If value <> _isActive Then
                _isActive = value
                If StateHandler IsNot Nothing Then StateHandler.Invoke(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    Public ReadOnly Property DataBindings As ControlBindingsCollection Implements IBindableComponent.DataBindings
        Get
            If _bindings Is Nothing Then _bindings = New ControlBindingsCollection(Me)
            Return _bindings
        End Get
    End Property

    Public Property BindingContext As BindingContext Implements IBindableComponent.BindingContext
        Get
            If _bindingContext Is Nothing Then _bindingContext = New BindingContext
            Return _bindingContext
        End Get
        Set(ByVal value As BindingContext)
            _bindingContext = value
        End Set
    End Property
End Class
