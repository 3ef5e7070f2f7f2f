' Lets the user choose which components to install and copies each checkbox into a shared flag
' that is read elsewhere. On load, the main component is preselected, and each optional
' component's controls are shown only when its activation flag is set. Checking an optional
' component reveals its auto-start and shortcut options, and each CheckedChanged handler copies
' that box's state into its matching flag. Install returns OK once at least one component is
' chosen, and Close ends the program.
Imports System.Windows.Forms

Public Class Dialog4

    Private Sub Instalar_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Instalar_Button.Click


        ' Only the four install boxes count here; the sub-options alone do not. Because Load
        ' pre-checks chkXpyme, this blocks only when the user has cleared it and picked no
        ' optional component.
        If chkXpyme.Checked = False And chkInstalaTotem.Checked = False And chkInstalaMonitor.Checked = False And chkInstalaRelojControl.Checked = False Then
            MessageBox.Show("Debe elegir al menos un componente", "Atención")
            Return
        End If

        ' The handlers keep the shared flags current on every change, so after this OK result the
        ' caller can read the final selection directly.
        DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

    Private Sub Cerrar_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cerrar_Button.Click

        ' The End statement after Close terminates the whole application, so cancelling quits the
        ' program rather than handing Cancel back to a caller.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
        End
    End Sub

    Private Sub chkXpyme_CheckedChanged(sender As Object, e As EventArgs) Handles chkXpyme.CheckedChanged
        instalaPririrex = chkXpyme.Checked
    End Sub

    Private Sub Dialog4_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' The flag is set directly because assigning Checked raises CheckedChanged only when the
        ' value actually changes, for example when the designer already checks the box.
        instalaPririrex = True
        chkXpyme.Checked = True

        'Activan
        chkInstalaTotem.Enabled = activaTotem
        ' A component that is not activated hides its install box together with its two
        ' sub-options, so the user cannot select it.
        chkInstalaTotem.Visible = activaTotem
        chkAutoTotem.Enabled = activaTotem
        chkAutoTotem.Visible = activaTotem
        chkIconoTotem.Enabled = activaTotem
        chkIconoTotem.Visible = activaTotem

        chkInstalaMonitor.Enabled = activaMonitor
        chkInstalaMonitor.Visible = activaMonitor
        chkAutoMonitor.Enabled = activaMonitor
        chkAutoMonitor.Visible = activaMonitor
        chkIconoMonitor.Enabled = activaMonitor
        chkIconoMonitor.Visible = activaMonitor

        chkInstalaRelojControl.Enabled = activaRelojControl
        chkInstalaRelojControl.Visible = activaRelojControl
        chkAutoRelojControl.Enabled = activaRelojControl
        chkAutoRelojControl.Visible = activaRelojControl
        chkIconoRelojControl.Enabled = activaRelojControl
        chkIconoRelojControl.Visible = activaRelojControl

    End Sub

    Private Sub chkInstalaTotem_CheckedChanged(sender As Object, e As EventArgs) Handles chkInstalaTotem.CheckedChanged
        instalaTotem = chkInstalaTotem.Checked
        ' Hiding the sub-options does not reset autoTotem or shorcutTotem; they keep their last
        ' checked value.
        chkAutoTotem.Enabled = instalaTotem
        chkAutoTotem.Visible = instalaTotem
        chkIconoTotem.Enabled = instalaTotem
        chkIconoTotem.Visible = instalaTotem
    End Sub

    Private Sub chkAutoTotem_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoTotem.CheckedChanged
        autoTotem = chkAutoTotem.Checked
    End Sub

    Private Sub chkIconoTotem_CheckedChanged(sender As Object, e As EventArgs) Handles chkIconoTotem.CheckedChanged
        shorcutTotem = chkIconoTotem.Checked
    End Sub

    Private Sub chkInstalaMonitor_CheckedChanged(sender As Object, e As EventArgs) Handles chkInstalaMonitor.CheckedChanged
        instalaMonitor = chkInstalaMonitor.Checked
        ' The same show-or-hide rule as for the totem applies here: autoMonitor and shorcutMonitor
        ' persist while hidden.
        chkAutoMonitor.Enabled = instalaMonitor
        chkAutoMonitor.Visible = instalaMonitor
        chkIconoMonitor.Enabled = instalaMonitor
        chkIconoMonitor.Visible = instalaMonitor
    End Sub

    Private Sub chkAutoMonitor_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoMonitor.CheckedChanged
        autoMonitor = chkAutoMonitor.Checked
    End Sub

    Private Sub chkIconoMonitor_CheckedChanged(sender As Object, e As EventArgs) Handles chkIconoMonitor.CheckedChanged
        shorcutMonitor = chkIconoMonitor.Checked
    End Sub

    Private Sub chkInstalaRelojControl_CheckedChanged(sender As Object, e As EventArgs) Handles chkInstalaRelojControl.CheckedChanged
        instalaRelojControl = chkInstalaRelojControl.Checked
        ' As above, autoRelojControl and shorcutRelojControl keep their values when these options
        ' are hidden.
        chkAutoRelojControl.Enabled = instalaRelojControl
        chkAutoRelojControl.Visible = instalaRelojControl
        chkIconoRelojControl.Enabled = instalaRelojControl
        chkIconoRelojControl.Visible = instalaRelojControl
        
    End Sub

    Private Sub chkAutoRelojControl_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoRelojControl.CheckedChanged
        autoRelojControl = chkAutoRelojControl.Checked
    End Sub

    Private Sub chkIconoRelojControl_CheckedChanged(sender As Object, e As EventArgs) Handles chkIconoRelojControl.CheckedChanged
        shorcutRelojControl = chkIconoRelojControl.Checked
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

    End Sub
End Class
