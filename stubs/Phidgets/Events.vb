' Stand-in for the Phidgets device library's event arguments (the library is not available here):
' plain holders of the values that the program's handlers read.
Namespace Phidgets.Events

    ''' <summary>
    ''' Empty in this stub, so it carries no Device, unlike the Phidgets library's AttachEventArgs,
    ''' which gives the attached Phidget.
    ''' </summary>
    Public Class AttachEventArgs
        Inherits EventArgs
    End Class

    Public Class DetachEventArgs
        Inherits EventArgs
    End Class

    Public Class ServerConnectEventArgs
        Inherits EventArgs
    End Class

    Public Class ServerDisconnectEventArgs
        Inherits EventArgs
    End Class

    Public Class ErrorEventArgs
        Inherits EventArgs

        Public ReadOnly Property exception As PhidgetException

        Public Sub New(ByVal exception As PhidgetException)
            _exception = exception
        End Sub

        Public ReadOnly Property Code As Integer
            Get
                Return _exception.Code
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return _exception.Description
            End Get
        End Property

        Public ReadOnly Property Type As Integer
            Get
                Return _exception.Type
            End Get
        End Property
    End Class

    Public Class SensorChangeEventArgs
        Inherits EventArgs

        Public ReadOnly Property Index As Integer
        Public ReadOnly Property Value As Integer

        Public Sub New(ByVal index As Integer, ByVal value As Integer)
            _Index = index
            _Value = value
        End Sub
    End Class

    Public Class InputChangeEventArgs
        Inherits EventArgs

        Public ReadOnly Property Index As Integer
        Public ReadOnly Property Value As Boolean

        Public Sub New(ByVal index As Integer, ByVal value As Boolean)
            _Index = index
            _Value = value
        End Sub
    End Class

    Public Class OutputChangeEventArgs
        Inherits EventArgs

        Public ReadOnly Property Index As Integer
        Public ReadOnly Property Value As Boolean

        Public Sub New(ByVal index As Integer, ByVal value As Boolean)
            _Index = index
            _Value = value
        End Sub
    End Class

End Namespace
