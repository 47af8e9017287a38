Imports System.Drawing


''' <summary>
''' holds event argument classes used by various objects
''' </summary>
Public Class EventArguments
    ''' <summary>
    ''' event argument class used when resizing of a pay line object is requested
    ''' </summary>
    Public Class PayLineAboutToResizeEventArgs
        Inherits EventArgs

#Region "Private Members"

        ''' <summary>
        ''' Starts false, and nothing in this class sets it, so only a listener marks the notice
        ''' dealt with.
        ''' </summary>
        Private _handled As Boolean = False
        ''' <summary>
        ''' Starts as an empty 0 by 0 size until the raiser assigns one. Size is a structure, so the
        ''' getter hands back a copy; assign a whole new Size rather than changing Width or Height
        ''' on the result.
        ''' </summary>
        Private _requestedSize As Size = New Size(0, 0)

#End Region 'Private Members

#Region "Public Properties"

        ''' <summary>
        ''' holds the requested size for the paylines layout
        ''' </summary>
        Public Property RequestedSize() As Size
            Get
                Return _requestedSize
            End Get
            Set(ByVal Value As Size)
                _requestedSize = Value
            End Set
        End Property

        ''' <summary>
        ''' whether the event was handled
        ''' </summary>
        Public Property Handled() As Boolean
            Get
                Return _handled
            End Get
            Set(ByVal Value As Boolean)
                _handled = Value
            End Set
        End Property

#End Region 'Public Properties

    End Class 'PayLineAboutToResizeEventArgs

    ''' <summary>
    ''' event argument class used with the UnitBaseChanging event of the unit base hosting object 
    ''' </summary>
    Public Class PayLineUnitBaseChangingEventArgs
        Inherits EventArgs

#Region "Private Members"

        ''' <summary>
        ''' This flag is separate from the resize notice's flag, so a listener must set it on the
        ''' instance it received.
        ''' </summary>
        Private _handled As Boolean = False

#End Region 'Private Members

#Region "Public Properties"

        ''' <summary>
        ''' whether this event was handled
        ''' </summary>
        Public Property Handled() As Boolean
            Get
                Return _handled
            End Get
            Set(ByVal Value As Boolean)
                _handled = Value
            End Set
        End Property

#End Region 'Public Properties


    End Class

End Class 'EventArguments
