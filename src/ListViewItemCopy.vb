''' <summary>
''' Mono's ListViewItem.Clone leaves the copy's subitems owned by the original item, so a copied
''' row shows only its first column. CopyItem makes the same copy with subitems of its own.
''' </summary>
Module ListViewItemCopy
    Function CopyItem(ByVal item As ListViewItem) As ListViewItem
        Dim copy As New ListViewItem(item.Text)
        For I As Integer = 1 To item.SubItems.Count - 1
            copy.SubItems.Add(item.SubItems(I).Text)
        Next
        copy.ForeColor = item.ForeColor
        copy.BackColor = item.BackColor
        copy.Tag = item.Tag
        Return copy
    End Function
End Module
