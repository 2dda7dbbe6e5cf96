''' <summary>
''' Returns to the home screen from either of two picture boxes: each handler closes any home form
''' held in frmhome, replaces it with a new instance and shows that instance.
''' </summary>
Public Class instructions

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        If frmhome Is Nothing Then
            frmhome = New home
        Else
            frmhome.Close()
            frmhome = New home
        End If
        frmhome.Show()
    End Sub

    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        If frmhome Is Nothing Then
            frmhome = New home
        Else
            frmhome.Close()
            frmhome = New home
        End If
        frmhome.Show()
    End Sub

End Class
