' Computes and displays the till's cash figures for the current day. Mostrar takes the opening
' amount from ObtenerCajaInicial, the invoiced figure from ObtenerFacturado, and the cash,
' withdrawn and expense figures from the other Obtener functions. It then writes each figure and
' several combined totals to the labels, rounded and grouped by FormatNumber to FormatoDecimales
' places. The Obtener functions build SQL text for oConexion and filter by codCaja and by dates
' formatted with FormatoFecha, so these fields must be set before Mostrar runs.
Partial Public Class frm_Retiradas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pattern that Format uses to turn dates into the text compared against COD_CONFIGURACION and
    ''' VENTAS.FECHA.
    ''' </summary>
    Private FormatoFecha As String
    ''' <summary>
    ''' Number of decimal places each amount is rounded to, both when it is read from the database
    ''' and when it is shown.
    ''' </summary>
    Private FormatoDecimales As Integer
    Private oConexion As Utilidades.ConexionBD
    ''' <summary>
    ''' Till code placed in the SQL filters; its single quotes are doubled before it is embedded.
    ''' </summary>
    Private codCaja As String
    ''' <summary>
    ''' Same amount as lblPuedeRetirar, kept as a number after passing through FormatNumber, so it
    ''' carries the rounding to FormatoDecimales.
    ''' </summary>
    Private TotalRetirar As Double

    Private Sub Mostrar()
        Dim CajaInicial As Double
        Dim TotalIVA As Double
        Dim Tarjeta As Double
        Dim Efectivo As Double
        Dim Retirado As Double
        Dim Gastos As Double

        CajaInicial = ObtenerCajaInicial()
        TotalIVA = ObtenerFacturado()
        Efectivo = ObtenerEfectivo()
        Retirado = ObtenerRetirado()
        Gastos = ObtenerGastos()

        ' Invoiced figure minus cash, shown as the card amount; for example, 500 invoiced and 320
        ' in cash gives 180.
        Tarjeta = TotalIVA - Efectivo

        lblinicial.Text = FormatNumber(CajaInicial, FormatoDecimales, TriState.True, TriState.False, TriState.True)
        lblfacturado.Text = FormatNumber(TotalIVA, FormatoDecimales, TriState.True, TriState.False, TriState.True)
        lblcaja.Text = FormatNumber(CajaInicial + Efectivo, FormatoDecimales, TriState.True, TriState.False, TriState.True)
        lblTarjeta.Text = FormatNumber(Tarjeta, FormatoDecimales, TriState.True, TriState.False, TriState.True)
        lblRetirado.Text = FormatNumber(Retirado, FormatoDecimales, TriState.True, TriState.False, TriState.True)
        lblGastos.Text = FormatNumber(Gastos, FormatoDecimales, TriState.True, TriState.False, TriState.True)

        lblTotal1.Text = FormatNumber((CajaInicial + TotalIVA), FormatoDecimales, TriState.True, TriState.False, TriState.True)               'Caja Inicial + Facturado
        lblTotal2.Text = FormatNumber(CajaInicial - Retirado + TotalIVA, FormatoDecimales, TriState.True, TriState.False, TriState.True)      'inicial - retirado + facturado
        lblTotal3.Text = FormatNumber(Retirado + Gastos, FormatoDecimales, TriState.True, TriState.False, TriState.True)
        ' Withdrawable amount is opening plus cash minus withdrawals and expenses, for example 100
        ' + 320 - 150 - 20 = 250.
        lblPuedeRetirar.Text = FormatNumber(CajaInicial + Efectivo - Retirado - Gastos, FormatoDecimales, TriState.True, TriState.False, TriState.True)


        TotalRetirar = FormatNumber(CajaInicial + Efectivo - Retirado - Gastos, FormatoDecimales, TriState.True, TriState.False, TriState.True)

    End Sub

    Function ObtenerCajaInicial() As Double
        Dim CajaInicial As Double = 0
        Dim consulta As String

        ' The opening float is a configuration row keyed by today's date from Date.Now, not by the
        ' sale day, with the amount in COD_DATO; if no row matches, it stays 0.
        consulta = "SELECT * FROM CONFIGURACION_ANTIEST WHERE COD_CONFIGURACION = '" & Format(Date.Now, FormatoFecha) & "'"

        Dim oDataReader As DataTableReader
        oDataReader = oConexion.ConsultaBD_DataTableReader(consulta)

        If oDataReader.Read Then
            CajaInicial = FormatNumber(oDataReader("COD_DATO"), FormatoDecimales)
        End If
        oDataReader.Close()

        'ENTRADAS DE DINERO
        consulta = "SELECT * FROM CAJAS_DINERO_LINEA  WHERE COD_CAJA = '" & Replace(codCaja, "'", "''") & "' AND TIPO = 'E';"

        oDataReader = oConexion.ConsultaBD_DataTableReader(consulta)

        ' Every cash-in row read for this till is added.
        While oDataReader.Read
            CajaInicial = CajaInicial + oDataReader("CANTIDAD")
        End While
        oDataReader.Close()

        Return CajaInicial
    End Function

    Function ObtenerFacturado() As Double
        Dim TotalIVA As Double = 0
        Dim dia As Date
        Dim consulta As String
        ' Every VENTAS query below filters on this day rather than on Date.Now.
        dia = AsignarDiaVenta()

        consulta = "SELECT * FROM VENTAS WHERE TIPO = 'F' AND COD_CAJA = '" & Replace(codCaja, "'", "''") & "' AND FECHA = '" & Format(dia, FormatoFecha) & "'"

        Dim oDataReader As DataTableReader
        oDataReader = oConexion.ConsultaBD_DataTableReader(consulta)

        While oDataReader.Read
            If IsDBNull(oDataReader("TOTAL")) = False Then
                If oDataReader("TOTAL") > 0 Then
                    ' Adds each positive invoice; rows with a null or non-positive TOTAL are
                    ' skipped here and in each loop below.
                    TotalIVA = TotalIVA + FormatNumber(oDataReader("TOTAL"), FormatoDecimales)
                End If
            End If

        End While
        oDataReader.Close()

        consulta = "SELECT * FROM VENTAS WHERE UPPER(COD_FORMAPAGO)='TAR' AND TIPO = 'F' AND COD_CAJA = '" & Replace(codCaja, "'", "''") & "' AND FECHA = '" & Format(dia, FormatoFecha) & "'"

        oDataReader = oConexion.ConsultaBD_DataTableReader(consulta)

        While oDataReader.Read
            If IsDBNull(oDataReader("TOTAL")) = False Then
                If oDataReader("TOTAL") > 0 Then
                    TotalIVA = TotalIVA + FormatNumber(oDataReader("TOTAL"), FormatoDecimales)
                End If
            End If
        End While
        oDataReader.Close()

        ''tarjetas
        consulta = "SELECT * FROM VENTAS WHERE UPPER(COD_FORMAPAGO)='TAR' AND TIPO = 'S' AND COD_CAJA = '" & Replace(codCaja, "'", "''") & "' AND FECHA = '" & Format(dia, FormatoFecha) & "'"
        oDataReader = oConexion.ConsultaBD_DataTableReader(consulta)

        While oDataReader.Read
            If IsDBNull(oDataReader("TOTAL")) = False Then
                If oDataReader("TOTAL") > 0 Then
                    TotalIVA = TotalIVA + FormatNumber(oDataReader("TOTAL"), FormatoDecimales)
                End If
            End If
        End While
        oDataReader.Close()

        consulta = "SELECT * FROM VENTAS WHERE TIPO = 'D' AND COD_CAJA = '" & Replace(codCaja, "'", "''") & "' AND FECHA = '" & Format(dia, FormatoFecha) & "'"
        oDataReader = oConexion.ConsultaBD_DataTableReader(consulta)

        While oDataReader.Read
            If IsDBNull(oDataReader("TOTAL")) = False Then
                If oDataReader("TOTAL") > 0 Then
                    ' The condition tests TOTAL, but the amount subtracted is IMPORTE.
                    TotalIVA = TotalIVA - FormatNumber(oDataReader("IMPORTE"), FormatoDecimales)
                End If
            End If
        End While
        oDataReader.Close()

        consulta = "SELECT * FROM VENTAS WHERE TIPO = 'R' AND COD_CAJA = '" & Replace(codCaja, "'", "''") & "' AND FECHA = '" & Format(dia, FormatoFecha) & "'"
        ' Type R rows whose ticket type is DA are left out of the subtraction.
        consulta &= " AND COD_TIPO_TICKET <> 'DA';"
        oDataReader = oConexion.ConsultaBD_DataTableReader(consulta)

        While oDataReader.Read
            If IsDBNull(oDataReader("TOTAL")) = False Then
                If oDataReader("TOTAL") > 0 Then
                    TotalIVA = TotalIVA - FormatNumber(oDataReader("TOTAL"), FormatoDecimales, TriState.True, TriState.True, TriState.True)
                End If
            End If
        End While
        oDataReader.Close()

        ' Example: invoices of 200 and 300 make 500; a 50 card invoice makes 550 and 40 of S
        ' card sales makes 590; a D row with IMPORTE 30 gives 560, and an R row of 10 leaves 550.
        Return TotalIVA
    End Function


End Class
