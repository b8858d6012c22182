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

    ''' <summary>
    ''' The handheld's grid raises KeyDown for the arrow keys before it moves the cursor, and Right
    ''' stops at the last column. The desktop grid takes the arrows in its cell editor without a
    ''' KeyDown, and Right goes on to the first column.
    ''' </summary>
    Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
        Dim Touche As Keys = CType(m.WParam.ToInt32, Keys)
        ' &H100 is WM_KEYDOWN.
        If m.Msg <> &H100 Or Touche < Keys.Left Or Touche > Keys.Down Then Return MyBase.ProcessKeyPreview(m)
        OnKeyDown(New KeyEventArgs(Touche))
        If Touche = Keys.Right And CurrentCell.ColumnNumber = TableStyles(0).GridColumnStyles.Count - 1 Then Return True
        Return MyBase.ProcessKeyPreview(m)
    End Function


End Class
