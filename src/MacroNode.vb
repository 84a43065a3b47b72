''' <summary>
''' A speed-link node of the main tree: a tree node whose child nodes are the links (LinkNode)
''' opened one after another by a SpeedLinkTray.
''' </summary>
Public Class MacroNode
    Inherits TreeNode

    ''' <summary>
    ''' The child nodes, in tree order.
    ''' </summary>
    Public ReadOnly Property Links() As TreeNodeCollection
        Get
            Return Me.Nodes
        End Get
    End Property

End Class
