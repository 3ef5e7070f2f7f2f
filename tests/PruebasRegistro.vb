Imports Actualizador
Imports System.Reflection

' Aceptar de Dialog1 (ConsultaDB contra MariaDB), el olvido de la empresa en Dialog2 y la
' elección de componentes en Dialog4.
Public Class PruebasRegistro

    <Fact>
    Public Sub Los_RUTs_de_una_empresa_abren_Dialog2_con_su_nombre_y_se_guardan()
        ' Set inside the window thread and read after EnVentanas returns.
        Dim f As Dialog1 = Nothing, nombre As String = Nothing
        Dim mensajes = EnVentanas(Sub()
                                      File.Delete(Guardados)
                                      f = New Dialog1
                                      f.Show()
                                      Registrar(f, "76123456-0", "12345678-5")
                                      ' The label is read inside the action because EnVentanas
                                      ' disposes every open form once it finishes.
                                      nombre = Application.OpenForms.OfType(Of Dialog2).Single().Label1.Text
                                  End Sub)
        Assert.Empty(mensajes)
        Assert.Equal("Comercial Ejemplo", nombre)
        ' The file holds two lines, the company RUT first and then the representative's.
        Assert.Equal({"76123456-0", "12345678-5"}, File.ReadAllLines(Guardados))
    End Sub

    <Fact>
    Public Sub Un_RUT_erroneo_o_vacio_no_es_valido()
        Dim sigue As Boolean
        Dim mensajes = EnVentanas(Sub()
                                      File.Delete(Guardados)
                                      Dim f As New Dialog1
                                      f.Show()
                                      ' Two rejected attempts on the same form: one with a
                                      ' representative RUT the test treats as invalid, one with an
                                      ' empty company RUT.
                                      Registrar(f, "76123456-0", "11111111-1")
                                      Registrar(f, "", "12345678-5")
                                      ' True only if Dialog1 is still shown and no Dialog2 was
                                      ' ever opened.
                                      sigue = f.Visible AndAlso Not Application.OpenForms.OfType(Of Dialog2).Any()
                                  End Sub)
        Assert.Equal({"Uno o ambos RUTs ingresados no son válidos", "Uno o ambos RUTs ingresados no son válidos"}, mensajes)
        Assert.True(sigue)
        ' A rejected attempt saves nothing.
        Assert.False(File.Exists(Guardados))
    End Sub

    <Fact>
    Public Sub El_clic_en_el_nombre_de_la_empresa_olvida_los_RUTs()
        Dim mensajes = EnVentanas(Sub()
                                      File.Delete(Guardados)
                                      Dim f As New Dialog1
                                      f.Show()
                                      Registrar(f, "76123456-0", "12345678-5")
                                      Dim nombre = Application.OpenForms.OfType(Of Dialog2).Single().Label1
                                      ' OnClick is protected, so it is called by reflection to
                                      ' raise Label1's Click as a user would.
                                      GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(nombre, {EventArgs.Empty})
                                  End Sub)
        ' Last is used because other messages may come before it.
        Assert.Equal("Configuración de empresa borrada, renicie la aplicación", mensajes.Last())
        Assert.False(File.Exists(Guardados))
    End Sub

    <Fact>
    Public Sub Dialog4_muestra_solo_los_componentes_activos_y_pide_al_menos_uno()
        ' opcionales starts True so that the final False proves it was recomputed.
        Dim opcionales As Boolean = True, principal As Boolean, abierto As Boolean
        Dim mensajes = EnVentanas(Sub()
                                      File.Delete(Guardados)
                                      Dim f As New Dialog1
                                      f.Show()
                                      ' For this company the test expects every optional component
                                      ' to be hidden.
                                      Registrar(f, "77987654-3", "9876543-3")
                                      Dim f4 As New Dialog4
                                      f4.Show()
                                      opcionales = f4.chkInstalaTotem.Visible Or f4.chkInstalaMonitor.Visible Or f4.chkInstalaRelojControl.Visible
                                      ' The main component must start checked and its global flag
                                      ' must be set.
                                      principal = f4.chkXpyme.Checked And instalaPririrex
                                      ' With every component unchecked, Instalar refuses with a
                                      ' message and Dialog4 stays open.
                                      f4.chkXpyme.Checked = False
                                      f4.Instalar_Button.PerformClick()
                                      abierto = f4.Visible
                                  End Sub)
        Assert.False(opcionales)
        Assert.True(principal)
        Assert.Equal({"Debe elegir al menos un componente"}, mensajes)
        Assert.True(abierto)
    End Sub
End Class
