' One test for each job of the withdrawals screen, through the form as the start joins it.
Module PruebasTrabajos
    ''' <summary>
    ''' Seeds one till named CAJERO 1 with code 7 and two employees; Luis's key is 5678 and his
    ''' fifth column holds a stored colour number, while Ana's is empty.
    ''' </summary>
    Sub Empleados()
        Ejecutar("INSERT INTO Configuracion VALUES (2, 5)")
        Ejecutar("INSERT INTO CAJAS VALUES ('1', 'CAJERO 1', 7)")
        Ejecutar("INSERT INTO EMPLEADOS VALUES (1, 'Ana', 'Garcia', '', '', 1, '1234')")
        Ejecutar("INSERT INTO EMPLEADOS VALUES (2, 'Luis', 'Perez', '', '-16744448', 1, '5678')")
    End Sub

    ''' <summary>
    ''' Instance hands out a single shared form until that form is closed.
    ''' </summary>
    Public Sub PruebaAbrirPorInstance()
        Dim cn = NuevaBase()
        Dim f = frm_Retiradas.Instance(cn, "", "", New Redimensionar(cn, "", ""), "Castellano")
        Igual("Retiradas de caja", Ctl(f, "lblTitulo").Text, "title from the form's resources")
        Igual(Screen.PrimaryScreen.WorkingArea.Width, f.Width, "width after lanzarPrincipal")
        ' Passing Nothing and empty strings still returns the live form, so the arguments only
        ' matter when a new form is built.
        Igual(True, f Is frm_Retiradas.Instance(Nothing, "", "", Nothing, ""), "second access gives the same form")
        f.Close()
        ' After Close the old form is disposed, so Instance must build a fresh one.
        Igual(False, frm_Retiradas.Instance(cn, "", "", New Redimensionar(cn, "", ""), "Castellano").IsDisposed, "a new form once closed")
    End Sub

    ''' <summary>
    ''' Buttons appear in panelEmpleados in row order, each labelled with the first and last name
    ''' joined by a space.
    ''' </summary>
    Public Sub PruebaCargaCajaYUnBotonPorEmpleado()
        Dim cn = NuevaBase()
        Empleados()
        Dim f = Cargada(cn)
        Igual("CAJERO 1", Campo(f, "NombreCajeroActualCaja"), "cashier name")
        Igual(7L, Campo(f, "CajeroActualCaja"), "cashier code")
        Dim botones = Ctl(f, "panelEmpleados").Controls
        Igual(2, botones.Count, "one button per employee")
        Igual("Ana Garcia", botones(0).Text, "first button")
        ' Luis's button takes its BackColor from the stored ARGB number.
        Igual(Color.FromArgb(-16744448), botones(1).BackColor, "stored button colour")
    End Sub

    ''' <summary>
    ''' The expected figures chain together: the 100 opening float plus cash lines of 50 and 25
    ''' gives 175, and 255 less 30 withdrawn less 20 expenses leaves 205.
    ''' </summary>
    Public Sub PruebaCifrasDelDia()
        Dim cn = NuevaBase()
        Ejecutar("INSERT INTO CONFIGURACION_ANTIEST VALUES (@p0, 100)", Hoy())
        Ejecutar("INSERT INTO CAJAS_DINERO_LINEA VALUES ('1', 'E', 50)")
        Ejecutar("INSERT INTO CAJAS_DINERO_LINEA VALUES ('1', 'E', 25)")
        Ejecutar("INSERT INTO VENTAS VALUES ('F', '1', @p0, 500, 500, 'EFE', 'TK')", Hoy())
        Ejecutar("INSERT INTO CABCAJ VALUES ('01', 'T', '1', @p0, 580, 500, '09:00:00', '21:00:00')", HoyNumero())
        ' Only rows marked RETIRADA count, so the 900 row marked OTRO stays out of lblRetirado.
        Ejecutar("INSERT INTO RETIRADAS_EMPLEADO VALUES (@p0, '10:00', 1, 30, 'RETIRADA')", Date.Now.ToShortDateString())
        Ejecutar("INSERT INTO RETIRADAS_EMPLEADO VALUES (@p0, '10:00', 1, 900, 'OTRO')", Date.Now.ToShortDateString())
        Ejecutar("INSERT INTO GASTOS_EMPLEADO VALUES (@p0, '11:00', 2, 20, 'RETIRADA')", Date.Now.ToShortDateString())
        Dim f = Cargada(cn)
        Igual("175.00", Ctl(f, "lblinicial").Text, "opening float plus every cash in")
        Igual("500.00", Ctl(f, "lblfacturado").Text, "invoiced")
        ' The 255 is 175 plus 80, which is the gap between the 580 and 500 figures in the CABCAJ
        ' row.
        Igual("255.00", Ctl(f, "lblcaja").Text, "opening plus cash")
        Igual("30.00", Ctl(f, "lblRetirado").Text, "withdrawn in this book")
        Igual("20.00", Ctl(f, "lblGastos").Text, "expenses")
        Igual("205.00", Ctl(f, "lblPuedeRetirar").Text, "can withdraw")
    End Sub

    ''' <summary>
    ''' The KeyPress filter sets KeyChar to ChrW(0) for any key it rejects, and a test passes when
    ''' the handler has done so.
    ''' </summary>
    Public Sub PruebaFiltroDeImporteYMinimo()
        Dim cn = NuevaBase()
        Empleados()
        Dim f = Cargada(cn)
        Dim importe = CType(Ctl(f, "txtImporte"), TextBox)
        Dim tecla As New KeyPressEventArgs("a"c)
        Lanzar(importe, "KeyPress", tecla)
        Igual(ChrW(0), tecla.KeyChar, "a letter is dropped")
        importe.Text = "12.34"
        ' With the caret after "12.34", a fifth digit would make three decimals, so it is dropped.
        importe.SelectionStart = 5
        tecla = New KeyPressEventArgs("5"c)
        Lanzar(importe, "KeyPress", tecla)
        Igual(ChrW(0), tecla.KeyChar, "a third decimal is dropped")

        ' An amount of exactly 5 draws one warning and keeps the flow on the amount step, while
        ' 5.01 moves on with no warning.
        importe.Text = "5"
        Igual(1, Cerrando(Sub() Lanzar(Ctl(f, "cmdAceptar"), "Click"), f).Count, "warning at the minimum")
        Igual(False, Visible(Ctl(f, "GroupBox2")), "employee step stays hidden")
        importe.Text = "5.01"
        Igual(0, Cerrando(Sub() Lanzar(Ctl(f, "cmdAceptar"), "Click"), f).Count, "no warning above the minimum")
        Igual(True, Visible(Ctl(f, "GroupBox2")), "employee step shown")
        Igual(False, Visible(Ctl(f, "GroupBox1")), "amount step hidden")
    End Sub

    ''' <summary>
    ''' Walks the whole flow with Luis's button, the second one. His key is 5678, so 5678 succeeds
    ''' and 1234, which is Ana's key, fails.
    ''' </summary>
    Function Elegir(ByVal clave As String, Optional ByVal importe As String = "40") As frm_Retiradas
        Dim cn = NuevaBase()
        Empleados()
        Dim f = Cargada(cn)
        Lanzar(Ctl(f, "panelEmpleados").Controls(1), "Click")
        Ctl(f, "txtImporte").Text = importe
        Ctl(f, "txtClave").Text = clave
        Lanzar(Ctl(f, "cmdAceptarEmpleado"), "Click")
        Return f
    End Function

    Public Sub PruebaClaveCorrectaGuardaUnaRetirada()
        Dim f = Elegir("5678")
        Igual(1L, Ejecutar("SELECT COUNT(*) FROM RETIRADAS_EMPLEADO WHERE IdEmpleado = 2 AND Cantidad = 40 AND TipoMarcaje = 'RETIRADA' AND Fecha = @p0", Date.Now.ToShortDateString()), "one row saved")
        Igual(True, f.IsDisposed, "form closed")

        ' Under es-ES the comma is the decimal separator, so "40,5" should be saved as 40.5.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-ES")
        Try
            Elegir("5678", "40,5")
        Finally
            ' Restored in Finally so that a failure here does not leave the later tests running
            ' under es-ES.
            Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        End Try
        Igual(1L, Ejecutar("SELECT COUNT(*) FROM RETIRADAS_EMPLEADO WHERE Cantidad = 40.5"), "amount with a decimal comma saved")
    End Sub

    ''' <summary>
    ''' A wrong key writes no row and leaves the form open for another try.
    ''' </summary>
    Public Sub PruebaClaveErroneaNoGuardaNada()
        Dim f = Elegir("1234")
        Igual(0L, Ejecutar("SELECT COUNT(*) FROM RETIRADAS_EMPLEADO"), "no row saved")
        Igual(False, f.IsDisposed, "form stays open")
    End Sub

    Public Sub PruebaCancelarYSalir()
        Dim f = Cargada(NuevaBase())
        Ctl(f, "txtImporte").Text = "50"
        Lanzar(Ctl(f, "cmdAceptar"), "Click")
        Lanzar(Ctl(f, "cmdCancelarEmpleado"), "Click")
        ' After cancel neither step nor the exit button is visible, yet a Click raised straight on
        ' cmd_Salir still closes the form.
        Igual(False, Visible(Ctl(f, "GroupBox1")) Or Visible(Ctl(f, "GroupBox2")) Or Visible(Ctl(f, "cmd_Salir")), "cancel hides both steps and exit")
        Lanzar(Ctl(f, "cmd_Salir"), "Click")
        Igual(True, f.IsDisposed, "exit closes the form")
    End Sub

    ''' <summary>
    ''' Here the form is opened with Abrir rather than Cargada, and showing it brings up
    ''' frmModCaducado first and then disposes the form.
    ''' </summary>
    Public Sub PruebaLicenciaAvisaYCierra()
        Dim f = Abrir(NuevaBase())
        Dim vistas = Cerrando(Sub() f.Show(), f)
        Igual("frmModCaducado", vistas.FirstOrDefault(), "expiry notice shown")
        Igual(True, f.IsDisposed, "form closed after the notice")
    End Sub

    ''' <summary>
    ''' Only texts with a row in TRADUCCIONES are swapped when the language is English.
    ''' </summary>
    Public Sub PruebaTraduccion()
        Dim cn = NuevaBase()
        Ejecutar("INSERT INTO TRADUCCIONES VALUES ('Aceptar', 'Accept')")
        Ejecutar("INSERT INTO TRADUCCIONES VALUES ('Salir', 'Exit')")
        Dim f = Abrir(cn, "English")
        Igual("Accept", Ctl(f, "cmdAceptar").Text, "accept translated")
        Igual("Exit", Ctl(f, "cmd_Salir").Text, "exit translated")
        ' With Castellano, the default language, the designer text stays as it is.
        Igual("Aceptar", Ctl(Abrir(cn), "cmdAceptar").Text, "Castellano keeps the text")
    End Sub

    ''' <summary>
    ''' Clicking the flag opens the regional settings form and hands it this form's connection and
    ''' the till code "1".
    ''' </summary>
    Public Sub PruebaBanderaAbreConfiguracionRegional()
        Dim cn = NuevaBase()
        Dim f = Cargada(cn)
        Lanzar(Ctl(f, "Bandera"), "Click")
        Dim regional = Application.OpenForms.OfType(Of ConfRegional.frm_Principal)().Single()
        regional.Close()
        Igual(True, regional.Conexion Is cn, "form's connection handed on")
        Igual("1", regional.DatosCaja, "till data handed on")
    End Sub

    Public Sub PruebaTamañoColorEImagen()
        Dim f = Cargada(NuevaBase())
        Dim boton = Ctl(f, "cmdAceptar")
        Dim ancho = boton.Width
        Lanzar(f, "ResizeBegin")
        f.Width = f.Width \ 2
        Lanzar(f, "ResizeEnd")
        ' Halving the form width halves each control, and the test allows one pixel of rounding.
        Igual(True, Math.Abs(boton.Width - ancho / 2) <= 1, "controls scaled to half width")

        Dim fondo = f.BackColor
        ' A click on fr_Zoom2 moves to another colour scheme, so the back colour has to change.
        Lanzar(Ctl(f, "fr_Zoom2"), "Click")
        Igual(False, fondo = f.BackColor, "next colour scheme")

        Lanzar(Ctl(f, "ImagenTitulo"), "Click")
        Igual("Retiradas", Ctl(f, "lblDll").Text, "assembly name")
        Igual(True, Visible(Ctl(f, "lblDll")), "assembly name shown")
    End Sub
End Module
