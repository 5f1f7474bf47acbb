' The rules that the day's figures rest on: cash by both shop routes, invoicing and the sales day.
Module PruebasReglas
    Public Sub PruebaEfectivoTiendaConCabcaj()
        Dim f = Abrir(NuevaBase())
        ' The '02' row belongs to another shop, and its 999 - 1 stays out of the total.
        Ejecutar("INSERT INTO CABCAJ VALUES ('01', 'T', '1', @p0, 580, 500, '09:00:00', '21:00:00')", HoyNumero())
        Ejecutar("INSERT INTO CABCAJ VALUES ('02', 'T', '1', @p0, 999, 1, '09:00:00', '21:00:00')", HoyNumero())
        Ejecutar("INSERT INTO ZETAS VALUES ('T', @p0, 1, '08:59:30')", HoyNumero())
        Ejecutar("INSERT INTO VENTA VALUES ('N', '01', 'T', '1', @p0, NULL, NULL, 30)", HoyNumero())
        Ejecutar("INSERT INTO VENTA VALUES ('N', '01', 'T', '1', @p0, 'TRASPASO EFECTIVO', NULL, 99)", HoyNumero())
        Ejecutar("INSERT INTO VENTA VALUES ('P', '01', 'T', '1', @p0, NULL, NULL, 10)", HoyNumero())
        ' 12.344 makes the raw total 615.344. The Math.Round to 2 decimals below is what makes it
        ' equal 615.34.
        Ejecutar("INSERT INTO GARANTIAS VALUES ('01', 'T', '1', @p0, 12.344, 0, 1)", HoyNumero())
        Ejecutar("INSERT INTO GARANTIAS VALUES ('01', 'T', '1', @p0, 2, 0, 2)", HoyNumero())
        Ejecutar("INSERT INTO GARANTIAS VALUES ('01', 'T', '1', @p0, 5, 0, 3)", HoyNumero())
        ' 580 - 500 from the single header, 500 in the Z minute, +30 refund, -10 sale, +12.34 - 2 + 5 guarantees.
        Igual(615.34, Math.Round(f.ObtenerEfectivo(), 2), "cash")

        ' Several header rows: the cash of one paired with a variance row, and of one with none.
        PonerCampo(f, "sTienda", "03")
        Ejecutar("INSERT INTO CABCAJ VALUES ('03', 'T', '1', @p0, 300, 120, '10:00:00', '11:00:00')", HoyNumero())
        Ejecutar("INSERT INTO VARIANZAS VALUES ('03', 'T', '1', @p0, '09:30:00', '10:30:00')", HoyNumero())
        Ejecutar("INSERT INTO CABCAJ VALUES ('03', 'T', '1', @p0, 200, 50, '12:00:00', '13:00:00')", HoyNumero())
        Igual(170.0, f.ObtenerEfectivo(), "cash of rows with and without a variance, once each")
    End Sub

    Public Sub PruebaEfectivoTiendaSinCaja()
        Dim f = Abrir(NuevaBase())
        ' "PI" is cTIENDA_PABLOIGLESIAS, the shop route that reads RETIRADA instead of CABCAJ.
        PonerCampo(f, "sTienda", "PI")
        Ejecutar("INSERT INTO RETIRADA VALUES ('PI', 'T', '1', @p0, 0, 200, 15)", HoyNumero())
        ' The only difference is the fifth value, 1 instead of 0. Its 999 is absent from 230.
        Ejecutar("INSERT INTO RETIRADA VALUES ('PI', 'T', '1', @p0, 1, 999, 0)", HoyNumero())
        Ejecutar("INSERT INTO GARANTIAS VALUES ('PI', 'T', '1', @p0, 50, 5, 0)", HoyNumero())
        Igual(230.0, f.ObtenerEfectivo(), "pending withdrawals plus guarantees")
    End Sub

    Public Sub PruebaFacturado()
        Dim f = Abrir(NuevaBase())
        Ejecutar("INSERT INTO VENTAS VALUES ('F', '1', @p0, 300, 300, 'EFE', 'TK')", Hoy())
        Ejecutar("INSERT INTO VENTAS VALUES ('F', '1', @p0, 200, 200, 'EFE', 'TK')", Hoy())
        ' Till '2', the old date and the 'DA' return all stay out. The D row counts its second
        ' amount, 30, not 35: 300 + 200 + 40 - 30 - 10 = 500.
        Ejecutar("INSERT INTO VENTAS VALUES ('F', '2', @p0, 999, 999, 'EFE', 'TK')", Hoy())
        Ejecutar("INSERT INTO VENTAS VALUES ('F', '1', '2000-01-01', 999, 999, 'EFE', 'TK')")
        ' The lowercase 'tar' is still counted as a card sale, as the total of 500 shows.
        Ejecutar("INSERT INTO VENTAS VALUES ('S', '1', @p0, 40, 40, 'tar', 'TK')", Hoy())
        Ejecutar("INSERT INTO VENTAS VALUES ('S', '2', @p0, 60, 60, 'TAR', 'TK')", Hoy())
        Ejecutar("INSERT INTO VENTAS VALUES ('D', '1', @p0, 35, 30, 'EFE', 'TK')", Hoy())
        Ejecutar("INSERT INTO VENTAS VALUES ('R', '1', @p0, 10, 10, 'EFE', 'TK')", Hoy())
        Ejecutar("INSERT INTO VENTAS VALUES ('R', '1', @p0, 99, 99, 'EFE', 'DA')", Hoy())
        Igual(500.0, f.ObtenerFacturado(), "invoices + this till's card sales - refund IMPORTE - returns")
    End Sub

    ''' <summary>
    ''' Only the time part matters: every value shares the fixed day and sets just the hour.
    ''' </summary>
    Function Hora(ByVal h As Integer) As String
        Return "2000-01-01 " & h.ToString("00") & ":00:00"
    End Function

    Public Sub PruebaDiaDeVentaCruzaMedianoche()
        Dim f = Abrir(NuevaBase())
        ' With VARIOS empty, the sales day is today.
        Igual(Date.Today, f.AsignarDiaVenta().Date, "no stored hours")
        ' The day starts at 23:00 and ends at 00:00. Every current time is at or past 00:00, so
        ' the next line always expects tomorrow.
        Ejecutar("INSERT INTO VARIOS VALUES ('', @p0, @p1)", Hora(23), Hora(0))
        Igual(Date.Today.AddDays(1), f.AsignarDiaVenta().Date, "after the end hour")
        Dim h = Date.Now.Hour
        ' Before the end hour of a day that crosses midnight; from 22:00 no such end hour is left today.
        If h <= 21 Then
            ' With h = 21, start is 23:00 and end is 22:00. Now lies before the end hour, so the
            ' day stays today.
            Ejecutar("UPDATE VARIOS SET HoraInicio = @p0, HoraFin = @p1", Hora(h + 2), Hora(h + 1))
            Igual(Date.Today, f.AsignarDiaVenta().Date, "before the end hour")
        End If
        ' The row is kept but its hours are NULL. This is a different case from the empty table at
        ' the start.
        Ejecutar("UPDATE VARIOS SET HoraInicio = NULL, HoraFin = NULL")
        Igual(Date.Today, f.AsignarDiaVenta().Date, "no stored hours in the row")
    End Sub
End Module
