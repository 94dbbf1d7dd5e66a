'''<summary>
'''  Class to call when sorting a ListView
''' </summary>
Class ListSelectedSorter
    Implements IComparer

    ''' <summary>
    ''' Method to sort the ListView object, placing selected items first
    ''' </summary>
    Public Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer Implements System.Collections.IComparer.Compare
        ' Cast the objects back to ListViewItem objects
        Dim o1Item As System.Windows.Forms.ListViewItem = CType(o1, System.Windows.Forms.ListViewItem)
        ' CType throws for any object that is not a ListViewItem, so this comparer only suits
        ' lists holding ListViewItem objects.
        Dim o2Item As System.Windows.Forms.ListViewItem = CType(o2, System.Windows.Forms.ListViewItem)

        ' An unselected item sorts after a selected one.
        If o1Item.Selected = False And o2Item.Selected Then
            Return 1
        End If

        ' A selected item sorts before an unselected one.
        If o1Item.Selected And o2Item.Selected = False Then
            Return -1
        End If

        ' Items with the same selection state compare equal, so no order is imposed within the
        ' selected or unselected group.
        Return 0
    End Function 'Compare
End Class 'ListSelectedSorter
