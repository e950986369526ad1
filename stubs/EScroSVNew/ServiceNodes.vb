' Part of the stand-in for the EScroSVNew framework library (not available here).

''' <summary>Keeps tree nodes under small integer ids (0, 1, 2, ...) that fit the Short NodeID columns.</summary>
Public Class ServiceNodes
    Private ReadOnly _nodes As New List(Of TreeNode)

    ''' <summary>Stores the node and returns its id.</summary>
    Public Function addNode(ByVal node As TreeNode) As Integer
        _nodes.Add(node)
        Return _nodes.Count - 1
    End Function

    ''' <summary>The node stored under the id (the same object), or Nothing for an unknown id.</summary>
    Public Function getNode(ByVal id As Integer) As TreeNode
        If id < 0 OrElse id >= _nodes.Count Then Return Nothing
        Return _nodes(id)
    End Function
End Class
