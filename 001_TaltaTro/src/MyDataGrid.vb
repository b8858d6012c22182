' identification du clique sur mydatagrid

Public Class MyDataGrid
    Inherits DataGrid

    '############ Capture de la zone cliquée #########################################
    ' dataGrid.HityByType == cells / ColumnHeader / ExpandCollapse  / ParentHeader / colheader

    ' microsoft.net/Framework/Reference/Enumeration/System.Windows.Forms.DataGrid.HitTestType.htm


    Private currentClickType As DataGrid.HitTestType = DataGrid.HitTestType.Cell
    ''' <summary>
    ''' Area hit by the last mouse-down. It reads Cell until the first click.
    ''' </summary>
    Public ReadOnly Property ClickType() As DataGrid.HitTestType
        Get
            Return currentClickType
        End Get
    End Property

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Recorded before the base handler, so Click handlers already see the new value.
        currentClickType = Me.HitTest(e.X, e.Y).Type
        MyBase.OnMouseDown(e)
    End Sub


End Class
