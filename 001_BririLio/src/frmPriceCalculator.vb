''' <summary>
''' Keeps price, tax and total fields consistent. Changing price or tax sets the total to their sum,
''' and changing the total splits it so tax is one eleventh and price ten elevenths. A shared flag
''' stops each handler's write from starting the other calculation again.
''' </summary>
Public Class frmPriceCalculator
    Dim mblnCalculatingPrice As Boolean = False

    Private Sub btnSave_Click(sender As Object, e As System.EventArgs) Handles btnSave.Click
        Try
            ' Save only recomputes the total from price and tax, and any error is discarded.
            nudNewPrice_ValueChanged(sender, e)
        Catch
        End Try
    End Sub

    Private Sub nudNewPrice_ValueChanged(sender As Object, e As System.EventArgs) Handles nudNewPrice.ValueChanged, nudNewTax.ValueChanged
        If mblnCalculatingPrice = False Then
            mblnCalculatingPrice = True
            Try
                nudNewTotal.Value = nudNewPrice.Value + nudNewTax.Value
            Finally
                mblnCalculatingPrice = False
            End Try
        End If
    End Sub

    Private Sub btnCalc_Click(sender As System.Object, e As System.EventArgs) Handles btnCalc.Click
        Try
            ' Launches calc.exe without waiting for it, and shows an error box if it cannot start.
            Shell("calc.exe", AppWinStyle.MinimizedFocus, False)
        Catch
            MessageBox.Show("Cannot locate the Windows Calculator", "File Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub nudNewPrice_Enter(sender As System.Object, e As System.EventArgs) Handles nudNewPrice.Enter
        ' Selects the whole displayed text so that typing replaces the old value.
        nudNewPrice.Select(0, Len(nudNewPrice.Text))
    End Sub

    Private Sub nudNewTax_Enter(sender As Object, e As System.EventArgs) Handles nudNewTax.Enter
        nudNewTax.Select(0, Len(nudNewTax.Text))
    End Sub

    'calculate the price using the total and tax rate
    Private Sub CalcPriceFromTotal()
        Dim decTax As Decimal = 0

        Try
            ' For a total of 110, tax is 10 and the price becomes 100, ten times the tax.
            decTax = nudNewTotal.Value / 11
        Catch ex As Exception
            decTax = 0
        End Try

        nudNewPrice.Value = decTax * 10
        nudNewTax.Value = decTax
    End Sub

    Private Sub nudNewTotal_ValueChanged(sender As Object, e As System.EventArgs) Handles nudNewTotal.ValueChanged
        If mblnCalculatingPrice = False Then
            mblnCalculatingPrice = True
            CalcPriceFromTotal()
            mblnCalculatingPrice = False
        End If
    End Sub

End Class
