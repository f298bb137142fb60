' Lets the user pick a background color for each of nine panels by clicking that panel. Every
' handler follows the same path: it shows the one shared ColorDialog1 modally, then copies the
' dialog's Color into its own panel's BackColor only when the result is OK. Because all handlers
' reuse that single dialog instance, its Color property keeps the last color chosen for any panel
' until the next confirmed pick.
Partial Public Class ODRec
    Inherits System.Windows.Forms.Form

    Private Sub PanelF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelF1.Click
        ' ShowDialog blocks until the user closes the dialog, so the result tested below is the
        ' final choice for this click.
        Dim result As DialogResult = ColorDialog1.ShowDialog()
        ' Cancel, or closing the dialog any other way, leaves the panel's current color unchanged.
        If result = Windows.Forms.DialogResult.OK Then
            Me.PanelF1.BackColor = Me.ColorDialog1.Color
        End If
    End Sub


    Private Sub PanelF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelF2.Click
        Dim result As DialogResult = ColorDialog1.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            Me.PanelF2.BackColor = Me.ColorDialog1.Color
        End If
    End Sub

    Private Sub PanelF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelF3.Click
        Dim result As DialogResult = ColorDialog1.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            Me.PanelF3.BackColor = Me.ColorDialog1.Color
        End If
    End Sub

    Private Sub PanelF4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelF4.Click
        Dim result As DialogResult = ColorDialog1.ShowDialog()
        ' Same steps as the first handler; only the panel whose BackColor is set differs.
        If result = Windows.Forms.DialogResult.OK Then
            Me.PanelF4.BackColor = Me.ColorDialog1.Color
        End If
    End Sub

    Private Sub PanelF5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelF5.Click
        Dim result As DialogResult = ColorDialog1.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            Me.PanelF5.BackColor = Me.ColorDialog1.Color
        End If
    End Sub

    Private Sub PanelF6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelF6.Click
        Dim result As DialogResult = ColorDialog1.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            Me.PanelF6.BackColor = Me.ColorDialog1.Color
        End If
    End Sub

    Private Sub PanelF7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelF7.Click
        Dim result As DialogResult = ColorDialog1.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            Me.PanelF7.BackColor = Me.ColorDialog1.Color
        End If
    End Sub

    Private Sub PanelF8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelF8.Click
        Dim result As DialogResult = ColorDialog1.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            Me.PanelF8.BackColor = Me.ColorDialog1.Color
        End If
    End Sub

    Private Sub PanelF9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelF9.Click
        Dim result As DialogResult = ColorDialog1.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            ' Each handler writes only its own panel, so the nine colors are set independently of
            ' one another.
            Me.PanelF9.BackColor = Me.ColorDialog1.Color
        End If
    End Sub


End Class
