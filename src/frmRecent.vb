''' <summary>
''' Dialog that lists the entries of wxRecentProduct and rebuilds that list every 10 seconds while
''' it is open. Choosing an entry stores it in SelectedProduct, stops the timer and closes the form.
''' The exit button sets SelectedProduct to an empty string instead. Callers show the form with
''' ShowDialog and read SelectedProduct afterwards.
''' </summary>
Public Class frmRecent

    Private gsSelectedProduct As String

    Public ReadOnly Property SelectedProduct() As String
        Get
            Return gsSelectedProduct
        End Get
    End Property

    Private Sub frmRecent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sItem As String
        lstRecent.Items.Clear()
        For Each sItem In wxRecentProduct
            lstRecent.Items.Add(sItem)
        Next sItem
        ' The interval is in milliseconds, so the list is refreshed every 10 seconds.
        timUpdate.Interval = 10000
        timUpdate.Enabled = True
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' An empty string tells callers that test SelectedProduct.Length that nothing was chosen.
        gsSelectedProduct = String.Empty
        timUpdate.Enabled = False
        Me.Close()
    End Sub

    Private Sub lstRecent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstRecent.SelectedIndexChanged
        ' The timer is stopped first so no refresh runs while the form closes.
        timUpdate.Enabled = False
        gsSelectedProduct = CStr(lstRecent.SelectedItem)
        Me.Close()
    End Sub

    Private Sub timUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timUpdate.Tick
        Dim sProduct As String
        Cursor.Current = Cursors.WaitCursor
        ' BeginUpdate and EndUpdate stop the list from redrawing while it is cleared and refilled.
        lstRecent.BeginUpdate()
        lstRecent.Items.Clear()
        For Each sProduct In wxRecentProduct
            lstRecent.Items.Add(sProduct)
        Next sProduct
        lstRecent.EndUpdate()
        Cursor.Current = Cursors.Default
    End Sub
End Class
