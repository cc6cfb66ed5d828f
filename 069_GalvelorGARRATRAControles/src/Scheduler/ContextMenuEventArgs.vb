' Event data carrying a ContextMenuStrip together with the scheduler Item it is paired with.
Imports System.Windows.Forms

Namespace Scheduler

    Public Class ContextMenuEventArgs
        Inherits System.EventArgs

        ''' <summary>
        ''' Stores both arguments as given, without null checks; the writable properties let a
        ''' handler replace either one.
        ''' </summary>
        Public Sub New(ByVal contextMenu As ContextMenuStrip, ByVal it As Item)
            _context = contextMenu
            _it = it
        End Sub

        Private _context As ContextMenuStrip
        Public Property ContextMenu() As ContextMenuStrip
            Get
                Return _context
            End Get
            Set(ByVal value As ContextMenuStrip)
                _context = value
            End Set
        End Property

        Private _it As Item
        Public Property Item() As Item
            Get
                Return _it
            End Get
            Set(ByVal value As Item)
                _it = value
            End Set
        End Property

    End Class

End Namespace
