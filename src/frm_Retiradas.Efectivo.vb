' Works out the cash the till should hold for one shop, one cashier and one sales day by adding
' and subtracting figures read from the shop database through ConexionBD. ObtenerEfectivo first
' builds a base amount by one of two routes, chosen by the shop code: pending withdrawals plus
' guarantees, or the cash-register header rows (CABCAJ) matched against variances and the day's Z
' record. It then handles the alternative currency, adds refunds, subtracts positive sales, and
' finally applies deposits, contributions and amounts received. The fields sTienda, sTipoMon,
' iNDecimales and ConexionBD must be set before the call, and iNDecimales may be replaced during
' it.
Partial Public Class frm_Retiradas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shop code used as a filter in every query and in the route test; it must not be Nothing,
    ''' because Contains is called on it.
    ''' </summary>
    Dim sTienda As String
    ''' <summary>
    ''' Compared with cMoneOtra, together with ConfiguracionTPV.MonedaAlternativa.Activa, to switch
    ''' on alternative-currency handling.
    ''' </summary>
    Dim sTipoMon As String
    ''' <summary>
    ''' Decimal places used to round deposits, contributions and amounts received, and passed to the
    ''' currency call; ObtenerEfectivo overwrites it from TIPOMONEDA when the alternative currency
    ''' applies.
    ''' </summary>
    Dim iNDecimales As Integer
    ''' <summary>
    ''' Every query in ObtenerEfectivo runs through this connection and is read with a
    ''' DataTableReader.
    ''' </summary>
    Dim ConexionBD As Utilidades.ConexionBD
    Dim ListaTiendas As String
    ''' <summary>
    ''' Accumulates the result in Efectivo. Every query filters on the same shop, on terminal type
    ''' cTIPOPERIF_TPV, on cashier ConfiguracionTPV.Retiradas.CajeroPorDefecto and on the sales day,
    ''' so all the figures describe the same till and day.
    ''' </summary>
    Public Function ObtenerEfectivo() As Double
        Dim Efectivo As Double = 0
        ' The day comes from AsignarDiaVenta and is formatted with sFormatoFechaBD straight into
        ' each date filter, so every query compares against the same literal.
        Dim FechaDia As Date = AsignarDiaVenta()

        Dim SQL As String

        ' Contains is a substring match, so any shop code that embeds either constant takes this
        ' route; Or evaluates both tests.
        If sTienda.Contains(cTIENDA_PABLOIGLESIAS) = True Or sTienda.Contains(cTIENDA_NEXUS) = True Then
            'En pablo iglesias no hay caja. Tiene un TPV sin visor de precio y

            'Retiradas
            SQL = "select SUM(RETI_IMPOR) IMPOR, SUM(RETI_DESCU) DESCU" & vbLf
            SQL = SQL & " from RETIRADA" & vbLf
            SQL = SQL & " Where RETI_TIEND='" & sTienda & "'" & vbLf
            SQL = SQL & " And RETI_TPVTI= '" & cTIPOPERIF_TPV & "'" & vbLf
            SQL = SQL & " and RETI_TPVNU='" & ConfiguracionTPV.Retiradas.CajeroPorDefecto & "'" & vbLf
            SQL = SQL & " And RETI_FECHA = " & Format(FechaDia, sFormatoFechaBD) & vbLf
            ' Only withdrawals in the pending state are counted; withdrawals in any other state
            ' stored in the same table are left out.
            SQL = SQL & " and RETI_ESTAD = " & cRETIRADA_PENDIENTE 'Las anuladas también se guardan en la tabla de retiradas. Y no es necesario ni bueno imprimir el tique de anulada si
            'hubiera errores y se hubiera dado el efectivo
            Dim dtrRetiradas As DataTableReader = ConexionBD.ConsultaBD_DataTableReader(SQL)
            ' SUM over no matching rows still returns one row with NULLs, so Read succeeds and the
            ' DBNull checks below turn the sums into 0.
            If dtrRetiradas.Read Then
                Dim Importe As Double = 0
                Dim Descuento As Double = 0
                If IsDBNull(dtrRetiradas.Item("IMPOR")) = True Then
                    Importe = 0
                Else
                    Importe = dtrRetiradas.Item("IMPOR")
                End If
                If IsDBNull(dtrRetiradas.Item("DESCU")) = True Then
                    Descuento = 0
                Else
                    Descuento = dtrRetiradas.Item("DESCU")
                End If

                ' This is the first amount in the route, so it assigns rather than adds. For
                ' example, IMPOR 200 and DESCU 15 give 185.
                Efectivo = Importe - Descuento
            End If
            dtrRetiradas.Close()
            'Garantias
            'la anulada también está en la misma tabla. No se pone el tique de anulada pero si debemos tener en cuenta el efectivo.
            SQL = "select SUM(GAR_IMPOR) IMPOR, SUM(GAR_DESCU) DESCU from GARANTIAS" & vbLf
            ' Unlike the withdrawals, guarantees are not filtered by state, so every guarantee row
            ' for the day counts.
            SQL = SQL & " Where GAR_TIEND='" & sTienda & "'" & vbLf
            SQL = SQL & " And GAR_NUMTPV= '" & cTIPOPERIF_TPV & "'" & vbLf
            SQL = SQL & " and GAR_TPVNUM='" & ConfiguracionTPV.Retiradas.CajeroPorDefecto & "'" & vbLf
            SQL = SQL & " And GAR_FECHA = " & Format(FechaDia, sFormatoFechaBD) & vbLf
            Dim dtrGarantias As DataTableReader = ConexionBD.ConsultaBD_DataTableReader(SQL)
            If dtrGarantias.Read Then
                Dim Importe As Double = 0
                Dim Descuento As Double = 0

                If IsDBNull(dtrGarantias.Item("IMPOR")) = True Then
                    Importe = 0
                Else
                    Importe = dtrGarantias.Item("IMPOR")
                End If
                If IsDBNull(dtrGarantias.Item("DESCU")) = True Then
                    Descuento = 0
                Else
                    Descuento = dtrGarantias.Item("DESCU")
                End If
                ' Continuing the example, guarantees of 50 with a 5 discount bring Efectivo from
                ' 185 to 230.
                Efectivo = Efectivo + (Importe - Descuento)
            End If
            dtrGarantias.Close()

        Else
            'Alzira, Gavi y otras tiendas que se vayan añadiendo, solo ventas, futuras retiradas y porcupónes de precio
            'Ventas

            ' Ahora comprobamos cuantas lineas hay.
            SQL = "SELECT COUNT(*) AS NUM_LINEAS"
            ' Counts the day's header rows to choose between a direct read of a single row and the
            ' path joined with VARIANZAS.
            SQL = SQL & " from CABCAJ"
            SQL = SQL & " Where "
            SQL = SQL & " CAC_CODTIE='" & sTienda & "'"
            SQL = SQL & " And CAC_NUMTPV= '" & cTIPOPERIF_TPV & "'"
            SQL = SQL & " and CAC_TPVNUM='" & ConfiguracionTPV.Retiradas.CajeroPorDefecto & "'"
            SQL = SQL & " And CAC_FECHA = " & Format(FechaDia, sFormatoFechaBD)

            'Obtener efectivo real
            Dim dtrEfectivo As DataTableReader = ConexionBD.ConsultaBD_DataTableReader(SQL)
            ' COUNT always returns exactly one row, so Read is called without checking its result;
            ' with no rows num_linea is 0 and the else path runs.
            dtrEfectivo.Read()
            Dim num_linea As Integer
            num_linea = dtrEfectivo.Item("NUM_LINEAS")
            Dim dtrVentas As DataTableReader
            ' The count reader is closed before the variable is reused for the single-row read.
            dtrEfectivo.Close()

            ' With exactly one header row, the base amount is the total minus its cash part.
            If num_linea = 1 Then

                Dim Importe As Double = 0
                Dim Efec As Double = 0

                ' La consulta solo encuentra una linea
                SQL = "select CAC_IMPORT, CAC_IMPEFE"
                SQL = SQL & " from CABCAJ"
                SQL = SQL & " Where "
                SQL = SQL & " CAC_CODTIE='" & sTienda & "'"
                SQL = SQL & " And CAC_NUMTPV= '" & cTIPOPERIF_TPV & "'"
                SQL = SQL & " and CAC_TPVNUM='" & ConfiguracionTPV.Retiradas.CajeroPorDefecto & "'"
                SQL = SQL & " And CAC_FECHA = " & Format(FechaDia, sFormatoFechaBD)
                dtrEfectivo = ConexionBD.ConsultaBD_DataTableReader(SQL)
                dtrEfectivo.Read()
                If IsDBNull(dtrEfectivo.Item("CAC_IMPORT")) = True Then
                    Importe = 0
                Else
                    Importe = dtrEfectivo.Item("CAC_IMPORT")
                End If
                If IsDBNull(dtrEfectivo.Item("CAC_IMPEFE")) = True Then
                    Efec = 0
                Else
                    ' For example, CAC_IMPORT 500 and CAC_IMPEFE 320 make Efectivo 180.
                    Efec = dtrEfectivo.Item("CAC_IMPEFE")
                End If
                ' Esto arreglaría el problema en Alzira de las NC en caja cerrada en euros. Pero habria que arreglar el caso que el 
                'fichero de variables este en pts
                Efectivo = Importe - Efec
                dtrEfectivo.Close()

            Else

                ' Existe * o Z en la varianza y hay más de una linea en cabcaj
                SQL = "select CAC_IMPORT, CAC_IMPEFE, (CAC_IMPORT - CAC_IMPEFE) Calculo"
                ' Pairs each header row with the variance rows of the same shop, terminal, cashier
                ' and date whose window overlaps it: either the header time falls within
                ' VAR_HORAPO..VAR_HORARE, or VAR_HORARE falls within CAC_HORA..CAC_HORA1. A header
                ' row that matches several variance rows comes back once per match.
                SQL = SQL & " from CABCAJ, VARIANZAS"
                SQL = SQL & " Where "
                SQL = SQL & " CAC_CODTIE='" & sTienda & "'"
                SQL = SQL & " And CAC_NUMTPV= '" & cTIPOPERIF_TPV & "'"
                SQL = SQL & " and CAC_TPVNUM='" & ConfiguracionTPV.Retiradas.CajeroPorDefecto & "'"
                SQL = SQL & " And CAC_FECHA = " & Format(FechaDia, sFormatoFechaBD)
                SQL = SQL & " AND VAR_CODTIE=CAC_CODTIE"
                SQL = SQL & " AND VAR_NUMTPV=CAC_NUMTPV"
                SQL = SQL & " AND VAR_TPVNUM=CAC_TPVNUM"
                SQL = SQL & " AND VAR_FECHA=CAC_FECHA"
                SQL = SQL & " AND ("
                SQL = SQL & " CAC_HORA BETWEEN VAR_HORAPO AND VAR_HORARE"
                SQL = SQL & " OR"
                SQL = SQL & " VAR_HORARE BETWEEN CAC_HORA AND CAC_HORA1"
                SQL = SQL & ")"
                dtrVentas = ConexionBD.ConsultaBD_DataTableReader(SQL)

                While dtrVentas.Read
                    ' Only rows where the total exceeds the cash part add their cash. For example,
                    ' a row with import 300 and cash 120 has Calculo 180 and adds 120, while a row
                    ' with import 100 and cash 100 has Calculo 0 and is skipped.
                    If dtrVentas.Item("Calculo") > 0 Then
                        Efectivo = Efectivo + dtrVentas("CAC_IMPEFE")
                    End If
                End While
                dtrVentas.Close()

                ' Saca el efectivo sin * en la varianza y hay más de una linea en cabcaj: the
                ' header rows that no variance row of the same window pairs with.
                SQL = "select CAC_IMPORT, CAC_IMPEFE, (CAC_IMPORT - CAC_IMPEFE) Calculo"
                SQL = SQL & " from CABCAJ"
                SQL = SQL & " Where "
                SQL = SQL & " CAC_CODTIE='" & sTienda & "'"
                SQL = SQL & " And CAC_NUMTPV= '" & cTIPOPERIF_TPV & "'"
                SQL = SQL & " and CAC_TPVNUM='" & ConfiguracionTPV.Retiradas.CajeroPorDefecto & "'"
                SQL = SQL & " And CAC_FECHA = " & Format(FechaDia, sFormatoFechaBD)
                SQL = SQL & " AND NOT EXISTS (SELECT * FROM VARIANZAS WHERE VAR_CODTIE=CAC_CODTIE"
                SQL = SQL & " AND VAR_NUMTPV=CAC_NUMTPV"
                SQL = SQL & " AND VAR_TPVNUM=CAC_TPVNUM"
                SQL = SQL & " AND VAR_FECHA=CAC_FECHA"
                SQL = SQL & " AND ("
                SQL = SQL & " CAC_HORA BETWEEN VAR_HORAPO AND VAR_HORARE"
                SQL = SQL & " OR"
                SQL = SQL & " VAR_HORARE BETWEEN CAC_HORA AND CAC_HORA1"
                SQL = SQL & "))"
                dtrVentas = ConexionBD.ConsultaBD_DataTableReader(SQL)

                While dtrVentas.Read
                    If dtrVentas.Item("Calculo") > 0 Then
                        Efectivo = Efectivo + dtrVentas("CAC_IMPEFE")
                    End If
                End While
                dtrVentas.Close()

            End If

            ' Runs on both paths and adds the cash of header rows whose CAC_HORA lies between the
            ' time of the day's Z record (via dbo.FC_HORA) and one minute later (DATEADD). The Z
            ' record is found through the ZETA_PRINCIPAL of a TOP 1 row for the day. IsNull makes
            ' the sum 0 when no row falls in that minute.
            SQL = "select IsNull(SUM(CAC_IMPEFE),0) IMPEFE"
            SQL = SQL & " from CABCAJ"
            SQL = SQL & " Where "
            SQL = SQL & " CAC_CODTIE='" & sTienda & "'"
            SQL = SQL & " And CAC_NUMTPV= '" & cTIPOPERIF_TPV & "'"
            SQL = SQL & " and CAC_TPVNUM='" & ConfiguracionTPV.Retiradas.CajeroPorDefecto & "'"
            SQL = SQL & " And CAC_FECHA = " & Format(FechaDia, sFormatoFechaBD)
            ' Both time subqueries are used as scalar values, so each must yield at most one row;
            ' SQL Server raises an error when such a subquery returns several.
            SQL = SQL & " AND CAC_HORA BETWEEN (SELECT dbo.FC_HORA(ZETA_HORA) FROM ZETAS WHERE"
            SQL = SQL & " ZETA_NUMTPV= '" & cTIPOPERIF_TPV & "'"
            SQL = SQL & " and ZETA_FECHA = " & Format(FechaDia, sFormatoFechaBD)
            SQL = SQL & " AND ZETA_PRINCIPAL=(SELECT TOP 1 ZETA_PRINCIPAL FROM ZETAS WHERE"
            SQL = SQL & " ZETA_FECHA=" & Format(FechaDia, sFormatoFechaBD)
            SQL = SQL & " AND ZETA_NUMTPV='" & cTIPOPERIF_TPV & "'" ' AQUI SE PONE ZETA_NUMTPV=T porque no está informado el numtpv en la tabla de zetas
            SQL = SQL & ")) AND DATEADD(mi,1,(SELECT dbo.FC_HORA(ZETA_HORA) FROM ZETAS "
            SQL = SQL & " WHERE ZETA_FECHA= " & Format(FechaDia, sFormatoFechaBD) & ""
            SQL = SQL & " AND ZETA_NUMTPV= '" & cTIPOPERIF_TPV & "'" ' AQUI SE PONE ZETA_NUMTPV=T porque no está informado el numtpv en la tabla de zetas
            SQL = SQL & " AND ZETA_PRINCIPAL=(SELECT TOP 1 ZETA_PRINCIPAL FROM ZETAS WHERE"
            SQL = SQL & " ZETA_FECHA=" & Format(FechaDia, sFormatoFechaBD)
            SQL = SQL & " AND ZETA_NUMTPV='" & cTIPOPERIF_TPV & "'" ' AQUI SE PONE ZETA_NUMTPV=T porque no está informado el numtpv en la tabla de zetas
            SQL = SQL & ")))"
            Dim dtrEfectivoZeta As DataTableReader = ConexionBD.ConsultaBD_DataTableReader(SQL)
            If dtrEfectivoZeta.Read Then
                Efectivo = Efectivo + IIf(IsDBNull(dtrEfectivoZeta.Item("IMPEFE")), 0, dtrEfectivoZeta.Item("IMPEFE"))
            End If
            dtrEfectivoZeta.Close()
        End If

        ' Loads the alternative currency's decimal places. If TIPOMONEDA has no row for that code,
        ' iNDecimales keeps its previous value.
        If ConfiguracionTPV.MonedaAlternativa.Activa And sTipoMon = cMoneOtra Then
            SQL = "select * from TIPOMONEDA where TIPM_CODTIP = " & ConfiguracionTPV.MonedaAlternativa.Moneda 'Carga los decimales de la moneda alternativa
            Dim dtrDigitos As DataTableReader = ConexionBD.ConsultaBD_DataTableReader(SQL)
            If dtrDigitos.Read Then
                iNDecimales = dtrDigitos.Item("TIPM_DECIMALES")
            End If
            dtrDigitos.Close()
        End If

        'Debido a que los efectivos de las ventas no estan convertidos en la clase VENTAS de TPV, los cambio aqui
        If ConfiguracionTPV.MonedaAlternativa.Activa And sTipoMon = cMoneOtra Then
            ' Only the base amount gathered so far goes through clsNeto.MonedaBase_NoConvertir;
            ' the refunds, sales and guarantee amounts below are added after this call.
            Efectivo = clsNeto.MonedaBase_NoConvertir(Efectivo, iNDecimales)
        End If

        ' Refund rows add to the cash. Rows whose VENT_OBSERV equals cTexto_Traspaso_Efectivo are
        ' excluded. NULL observations are kept explicitly, because a != comparison with NULL is
        ' not true and would otherwise drop them.
        SQL = "SELECT * FROM VENTA WHERE VENT_TIPPLA='" & cNegativas_Simbolico & "'" 'VENTAS DE DEVOLUCION DE TARJETAS
        SQL = SQL & " AND VENT_TIEND='" & sTienda & "'"
        SQL = SQL & " AND VENT_NUMTPV='" & cTIPOPERIF_TPV & "'"
        SQL = SQL & " AND VENT_TPVNUM = '" & ConfiguracionTPV.Retiradas.CajeroPorDefecto & "'"
        SQL = SQL & " AND VENT_FECHA = " & Format(FechaDia, sFormatoFechaBD)
        SQL = SQL & " AND (VENT_OBSERV IS NULL OR  VENT_OBSERV!='" & cTexto_Traspaso_Efectivo & "')"
        Dim dtrNegativas As DataTableReader = ConexionBD.ConsultaBD_DataTableReader(SQL)
        'Sumo lo que sale de las ventas (que se supopne que están en pts), convertido a euro el bruto
        While dtrNegativas.Read
            ' In alternative-currency mode the row's VENT_EFECTI is used when present and
            ' VENT_IMPBRU otherwise, with no division. In every other case VENT_IMPBRU is divided
            ' by Cambio; for example, a gross of 100 with Cambio 2 adds 50.
            If ConfiguracionTPV.MonedaAlternativa.Activa = True And sTipoMon = cMoneOtra Then
                If Not IsDBNull(dtrNegativas("VENT_EFECTI")) Then
                    Efectivo = Efectivo + dtrNegativas("VENT_EFECTI")
                Else
                    Efectivo = Efectivo + dtrNegativas("VENT_IMPBRU")
                End If
            Else
                Efectivo = Efectivo + dtrNegativas("VENT_IMPBRU") / ConfiguracionTPV.MonedaAlternativa.Cambio
            End If
        End While
        dtrNegativas.Close()

        'Resto lo que entra de las ventas (que se supopne que están en pts), convertido a euro el bruto
        SQL = "SELECT * FROM VENTA WHERE VENT_TIPPLA='" & cPositivas_Simbolico & "'" 'VENTAS DE DEVOLUCION DE TARJETAS
        SQL = SQL & " AND VENT_TIEND='" & sTienda & "'"
        SQL = SQL & " AND VENT_NUMTPV='" & cTIPOPERIF_TPV & "'"
        SQL = SQL & " AND VENT_TPVNUM = '" & ConfiguracionTPV.Retiradas.CajeroPorDefecto & "'"
        SQL = SQL & " AND VENT_FECHA = " & Format(FechaDia, sFormatoFechaBD)
        SQL = SQL & " AND (VENT_OBSERV IS NULL OR  VENT_OBSERV!='" & cTexto_Traspaso_Efectivo & "')"
        Dim dtrPositivas As DataTableReader = ConexionBD.ConsultaBD_DataTableReader(SQL)
        While dtrPositivas.Read
            ' For example, with the alternative currency off and Cambio 2, a positive sale with
            ' gross 100 lowers Efectivo by 50.
            If ConfiguracionTPV.MonedaAlternativa.Activa = True And sTipoMon = cMoneOtra Then
                If Not IsDBNull(dtrPositivas("VENT_EFECTI")) Then
                    Efectivo = Efectivo - dtrPositivas("VENT_EFECTI")
                Else
                    Efectivo = Efectivo - dtrPositivas("VENT_IMPBRU")
                End If
            Else
                Efectivo = Efectivo - dtrPositivas("VENT_IMPBRU") / ConfiguracionTPV.MonedaAlternativa.Cambio
            End If
        End While
        dtrPositivas.Close()

        'Depósitos
        SQL = "SELECT SUM(GAR_IMPOR) Depositos FROM GARANTIAS"
        SQL = SQL & " WHERE GAR_TIEND='" & sTienda & "'"
        SQL = SQL & " AND GAR_NUMTPV='" & cTIPOPERIF_TPV & "'"
        SQL = SQL & " AND GAR_TPVNUM='" & ConfiguracionTPV.Retiradas.CajeroPorDefecto & "'"
        SQL = SQL & " AND GAR_FECHA = " & Format(FechaDia, sFormatoFechaBD)
        SQL = SQL & " AND GAR_TIPGAR = " & cTIPOGARAN_DEPOSITO
        Dim dtrDepositos As DataTableReader = ConexionBD.ConsultaBD_DataTableReader(SQL)
        If dtrDepositos.Read Then
            If IsDBNull(dtrDepositos("Depositos")) = False Then
                ' FormatNumber rounds the sum to iNDecimales places and returns text, which is
                ' converted back to a number for the addition. For example, 12.344 with 2 decimals
                ' adds 12.34.
                Efectivo = Efectivo + FormatNumber(dtrDepositos.Item("Depositos"), iNDecimales, TriState.True, TriState.False, TriState.True)
            End If
        End If
        dtrDepositos.Close()

        'Caja aporta
        SQL = "SELECT SUM(GAR_IMPOR) Aporta_Caja FROM GARANTIAS"
        SQL = SQL & " WHERE GAR_TIEND='" & sTienda & "'"
        SQL = SQL & " AND GAR_NUMTPV='" & cTIPOPERIF_TPV & "'"
        SQL = SQL & " AND GAR_TPVNUM='" & ConfiguracionTPV.Retiradas.CajeroPorDefecto & "'"
        SQL = SQL & " AND GAR_FECHA = " & Format(FechaDia, sFormatoFechaBD)
        SQL = SQL & " AND GAR_TIPGAR = " & cTIPOGARAN_APORTACION
        Dim dtrCajaAporta As DataTableReader = ConexionBD.ConsultaBD_DataTableReader(SQL)
        If dtrCajaAporta.Read Then
            If IsDBNull(dtrCajaAporta("Aporta_Caja")) = False Then
                Efectivo = Efectivo - FormatNumber(dtrCajaAporta.Item("Aporta_Caja"), iNDecimales, TriState.True, TriState.False, TriState.True)
            End If
        End If
        dtrCajaAporta.Close()

        'Caja recibe
        SQL = "SELECT SUM(GAR_IMPOR) Recibe_Caja FROM GARANTIAS"
        SQL = SQL & " WHERE GAR_TIEND='" & sTienda & "'"
        SQL = SQL & " AND GAR_NUMTPV='" & cTIPOPERIF_TPV & "'"
        SQL = SQL & " AND GAR_TPVNUM='" & ConfiguracionTPV.Retiradas.CajeroPorDefecto & "'"
        SQL = SQL & " AND GAR_FECHA = " & Format(FechaDia, sFormatoFechaBD)
        SQL = SQL & " AND GAR_TIPGAR = " & cTIPOGARAN_RECIBE
        Dim dtrCajaRecibe As DataTableReader = ConexionBD.ConsultaBD_DataTableReader(SQL)
        If dtrCajaRecibe.Read Then
            If IsDBNull(dtrCajaRecibe("Recibe_Caja")) = False Then
                Efectivo = Efectivo + FormatNumber(dtrCajaRecibe.Item("Recibe_Caja"), iNDecimales, TriState.True, TriState.False, TriState.True)
            End If
        End If
        dtrCajaRecibe.Close()

        ' The total itself is not rounded again; only the three guarantee-type sums were rounded
        ' to iNDecimales.
        Return Efectivo
    End Function

End Class
