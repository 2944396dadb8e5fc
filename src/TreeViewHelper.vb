''' <summary>
''' Adds drag-and-drop and move, add and delete operations to one TreeView linked through LinkTo.
''' Every move, add and delete method needs a selected node, or it throws.
''' </summary>
Friend Class TreeViewHelper

    Private WithEvents iTreeView As TreeView

    Private WithEvents iForm As Form

    Friend Sub LinkTo(ByRef pForm As Form, ByRef pTreeView As TreeView)
        '   Subscribe to the form and treeView events
        '   -----------------------------------------
        '   The usage of WithEvents is convenient as we don't have to add and sometimes remove the event handlers in her
        '   but BE AWARE that:
        '
        '       "Starting with Visual Basic 2005, you can handle events for more than one object and more than one event
        '        per handler. To do this, add a comma-separated list of WithEvents variables and Events to the Handles
        '        clause of the declaration."
        '
        ' See:          http://msdn.microsoft.com/en-us/library/system.comm...ackage.19(d=ide,l=en-us,v=vs.110).aspx
        '               http://msdn.microsoft.com/en-us/library/system.comm...sts.1(d=ide,l=en-us,v=vs.110).aspx
        '               http://msdn.microsoft.com/en-us/library/system.comm...adde.10(d=ide,l=en-us,v=vs.110).aspx
        '
        '   Also if you set the pTreeView to Nothing or set it to a new control, the events will be unassigned from the
        '   old treeView automatically:
        '
        '   "The WithEvents keyword specifies that a variable refers to an instance of a class that can raise events."
        '
        ' and again:
        '
        '   "The purpose of declaring a class variable to be WithEvents is that the Handles clause on some methods can
        '    be used to designate which events and which objects those methods will handle.
        '
        '    If a particular instance of a class is assigned to the WithEvents variable, the delegates to the handling
        '    methods will be attached. However, if the WithEvents variable is assigned Nothing, or if a different class
        '    instance is assigned to it (which can't be done without assigning Nothing first, since the variable is
        '    of a fixed type), the previous delegates will be detached so they will no longer receive any events."
        iForm = pForm
        iTreeView = pTreeView
    End Sub
    ''' <summary>
    ''' The data format is the full name of the TreeNode type, which the other handlers check for.
    ''' </summary>
    Friend Sub TreeView_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles iTreeView.ItemDrag
        ' Move the dragged node when the left mouse button is used.
        iForm.DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub
    Friend Sub TreeView_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles iTreeView.DragEnter
        ' Set the drag and drop effects.
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' The node under the cursor becomes the selected node here. DragDrop uses SelectedNode as the
    ''' drop target, so this must run before the drop.
    ''' </summary>
    Friend Sub TreeView_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles iTreeView.DragOver

        ' Retrieve the client coordinates of the drop location.
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
            Dim targetPoint As Point = CType(sender, TreeView).PointToClient(New Point(e.X, e.Y))

            ' Select the node underneath the drop location.
            Dim targetNode As TreeNode = CType(sender, TreeView).GetNodeAt(targetPoint)

            If Not (CType(sender, TreeView) Is targetNode) Then
                CType(sender, TreeView).SelectedNode = targetNode

                ' Retrieve the node that was dragged.
                Dim draggedNode As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
                ' Confirm that the node at the drop location is not 
                ' the dragged node or a descendant of the dragged node.
                Do While Not (targetNode Is Nothing)
                    ' Walking up through the parents refuses a drop onto the dragged node or any
                    ' of its descendants, which would place the node inside itself.
                    If targetNode Is draggedNode Then
                        e.Effect = DragDropEffects.None
                        Return
                    End If
                    targetNode = targetNode.Parent
                Loop
            End If
            ' An empty area with no node under the cursor also allows Move; the node is then
            ' dropped at root level.
            e.Effect = DragDropEffects.Move
        End If

    End Sub
    Friend Sub TreeView_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles iTreeView.DragDrop

        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then

            ' Retrieve the node selected during the drag.
            Dim targetNode As TreeNode = CType(sender, TreeView).SelectedNode

            ' Retrieve the node that was dragged.
            Dim draggedNode As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

            ' A node can belong to only one collection, so it is detached before it is added
            ' again. The dropped node becomes the last child of the target.
            draggedNode.Remove()

            If targetNode Is Nothing Then
                CType(sender, TreeView).Nodes.Add(draggedNode)
            Else
                targetNode.Nodes.Add(draggedNode)
            End If

            ' Expand the node at the location 
            ' to show the dropped node.
            draggedNode.EnsureVisible()
            CType(sender, TreeView).SelectedNode = draggedNode

            e.Effect = DragDropEffects.Scroll
        End If

    End Sub
    ''' <summary>
    ''' At index 0 nothing changes. Removing a node does not shift the siblings before it, so
    ''' inserting at indx-1 lands before the former previous sibling: A B C with C selected becomes
    ''' A C B.
    ''' </summary>
    Friend Sub MoveNodeUp()

        Dim SavedNode = iTreeView.SelectedNode
        Dim indx As Integer = iTreeView.SelectedNode.Index

        If (indx > 0) Then

            If (iTreeView.SelectedNode.Level <> 0) Then
                'move up-down at a same level under a parent
                Dim parent As TreeNode = iTreeView.SelectedNode.Parent
                iTreeView.SelectedNode.Remove()
                parent.Nodes.Insert(indx - 1, SavedNode)
                iTreeView.SelectedNode = SavedNode
            Else
                'move node at root level to same root level
                iTreeView.SelectedNode = iTreeView.SelectedNode.PrevNode
                SavedNode.Remove()
                iTreeView.Nodes.Insert(indx - 1, SavedNode)
                iTreeView.SelectedNode = SavedNode
            End If
        End If

    End Sub
    Friend Sub MoveNodeDown()
        Dim SavedNode = iTreeView.SelectedNode
        Dim indx As Integer = iTreeView.SelectedNode.Index
        Dim prevParent As TreeNode

        Dim count As Integer
        If (iTreeView.SelectedNode.Level <> 0) Then
            count = iTreeView.SelectedNode.Parent.GetNodeCount(False) - 1
        Else
            count = iTreeView.Nodes.Count - 1
        End If

        ' count is the last sibling index, so the last node never moves down. After removal the
        ' following siblings shift down by one, so indx+1 lands after the former next sibling: A B
        ' C with A selected becomes B A C.
        If (indx < count) Then

            If (iTreeView.SelectedNode.Level <> 0) Then
                'move up-down at a same level under a parent
                prevParent = iTreeView.SelectedNode.Parent
                iTreeView.SelectedNode.Remove()
                prevParent.Nodes.Insert(indx + 1, SavedNode)
                iTreeView.SelectedNode = SavedNode
            Else
                'move node at root level to same root level
                iTreeView.SelectedNode = iTreeView.SelectedNode.NextNode
                SavedNode.Remove()
                iTreeView.Nodes.Insert(indx + 1, SavedNode)
                iTreeView.SelectedNode = SavedNode
            End If
        End If

    End Sub
    Friend Sub AddNode(ByVal Key As String, ByVal Text As String)
        With iTreeView
            Dim newNode As TreeNode = .SelectedNode.Nodes.Add(Key, Text)
            .SelectedNode.Expand()
            ' The node returned by Add is selected, even if another node already has this Key.
            .SelectedNode = newNode
        End With
    End Sub
    Friend Sub DeleteNode()
        ' The selected node is removed together with all of its children.
        iTreeView.SelectedNode.Remove()
    End Sub

End Class
