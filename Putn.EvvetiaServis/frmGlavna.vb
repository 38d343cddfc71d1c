Public Class frmGlavna
    ''' <summary>
    ''' The client of the web service. Its Completed events come back on the form's thread.
    ''' </summary>
    Private WithEvents Servis1 As New Servis
    Private Sub btnBazaPostoji_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBazaPostoji.Click
        txtOdgovor.Text = ""
        Servis1.BazaPostojiAsync(txtImeBaze.Text)
    End Sub
    Private Sub btnObaviSQLkomandu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnObaviSQLkomandu.Click
        txtOdgovor.Text = ""
        Servis1.obaviSQLkomanduAsync(txtImeBaze.Text, txtSQLkomanda.Text)
    End Sub
    ''' <summary>
    ''' Shows the answer of either operation. Result rethrows the error of a failed call, which is
    ''' shown instead.
    ''' </summary>
    Private Sub Servis1_Completed(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles Servis1.BazaPostojiCompleted, Servis1.obaviSQLkomanduCompleted
        Try
            txtOdgovor.Text = CObj(e).Result
        Catch ex As Exception
            MsgBox(ex.GetBaseException.Message, MsgBoxStyle.Critical, "Greška")
        End Try
    End Sub
End Class
