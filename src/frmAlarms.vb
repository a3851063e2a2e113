Imports OpenNETCF.Windows.Forms
Public Class frmAlarms

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#Region "Form Code"

    Private Sub frmAlarms_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        LoadGrid()

        timUpdate.Interval = 60000
        timUpdate.Enabled = True

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub frmAlarms_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        timUpdate.Enabled = False
    End Sub

    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub LoadGrid()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        grdAlarms.DataSource = wxAlarms
        grdAlarms.TableStyles.Clear()

        'TableStyle for Alarms
        Dim gridStyle As New DataGridTableStyle()
        gridStyle.MappingName = "List`1"

        'Description column
        Dim t_column As New DataGridTextBoxColumn()
        t_column.MappingName = "gaDescription"
        t_column.HeaderText = "Description"
        t_column.Width = 110
        gridStyle.GridColumnStyles.Add(t_column)

        'Counties column
        t_column = New DataGridTextBoxColumn()
        t_column.MappingName = "gaCounties"
        t_column.HeaderText = "Counties"
        t_column.Width = 150
        gridStyle.GridColumnStyles.Add(t_column)

        'Expirs column
        t_column = New DataGridTextBoxColumn()
        t_column.MappingName = "gaExpires"
        t_column.HeaderText = "Expires"
        t_column.Width = 90
        gridStyle.GridColumnStyles.Add(t_column)

        'TimeLeft column
        t_column = New DataGridTextBoxColumn()
        t_column.MappingName = "gaTimeLeft"
        t_column.HeaderText = "Remaining"
        t_column.Width = 80
        gridStyle.GridColumnStyles.Add(t_column)

        'Add to datagrid
        grdAlarms.TableStyles.Add(gridStyle)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub timUpdate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timUpdate.Tick
        grdAlarms.DataSource = Nothing
        grdAlarms.DataSource = wxAlarms
    End Sub

    Private Sub grdAlarms_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAlarms.Click
        Dim pt As Point = grdAlarms.PointToClient(Control.MousePosition)
        Dim info As DataGrid.HitTestInfo = grdAlarms.HitTest(pt.X, pt.Y)

        ' // Check to see if a cell in the datagrid was clicked.
        If info.Type = DataGrid.HitTestType.Cell Then
            Dim txtPopup As New frmText()
            txtPopup.txtBox.Text = wxAlarms.Item(info.Row).aaText
            txtPopup.ShowDialog()
            txtPopup.Dispose()
        End If
    End Sub

#End Region

End Class
