''' <summary>
''' A dialog whose five check boxes switch the shared matching flags in MGlobals on and off, and
''' whose button closes it. Each handler writes its flag only when that box raises CheckedChanged. A
''' flag therefore keeps its earlier value until the user toggles its box, and the flags remain in
''' MGlobals after the form closes.
''' </summary>
Public Class matchMain

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            MGlobals.matchLay = True
        Else
            MGlobals.matchLay = False
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Comparing CheckState with Checked treats an indeterminate box as unchecked, whereas the
        ' Checked property tested for CheckBox1 is also True when indeterminate.
        If CheckBox2.CheckState = Windows.Forms.CheckState.Checked Then
            MGlobals.matchObj = True
        Else
            MGlobals.matchObj = False
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.CheckState = Windows.Forms.CheckState.Checked Then
            MGlobals.matchCol = True
        Else
            MGlobals.matchCol = False
        End If
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.CheckState = Windows.Forms.CheckState.Checked Then
            MGlobals.matchLine = True
        Else
            MGlobals.matchLine = False
        End If
    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.CheckState = Windows.Forms.CheckState.Checked Then
            MGlobals.matchChar = True
        Else
            MGlobals.matchChar = False
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
