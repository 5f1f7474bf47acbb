' The form's own constants, table and field names and SQL templates.
Public Module Constantes
    Public Const cTIENDA_PABLOIGLESIAS As String = "PI"
    Public Const cTIENDA_NEXUS As String = "NX"
    Public Const cTIPOPERIF_TPV As String = "T"
    ''' <summary>
    ''' The tests count a RETIRADA row whose fifth value is 0 and leave out one whose fifth value is
    ''' 1.
    ''' </summary>
    Public Const cRETIRADA_PENDIENTE As Integer = 0
    Public Const cMoneOtra As String = "OTR"
    Public Const cNegativas_Simbolico As String = "N"
    Public Const cPositivas_Simbolico As String = "P"
    ''' <summary>
    ''' In the cash test, a VENTA row carrying this text is left out of the total: its 99 does not
    ''' appear in 615.34.
    ''' </summary>
    Public Const cTexto_Traspaso_Efectivo As String = "TRASPASO EFECTIVO"
    ''' <summary>
    ''' In the cash test, guarantee types 1 and 3 are added and type 2 is subtracted: +12.34, -2,
    ''' +5.
    ''' </summary>
    Public Const cTIPOGARAN_DEPOSITO As Integer = 1
    Public Const cTIPOGARAN_APORTACION As Integer = 2
    Public Const cTIPOGARAN_RECIBE As Integer = 3
    ''' <summary>Dates go into the shop SQL unquoted, as yyyyMMdd numbers.</summary>
    Public Const sFormatoFechaBD As String = "yyyyMMdd"

    Public Const gRutaImagenes As String = "/imagenes/"
    Public Const sql_Empleados As String = "SELECT * FROM EMPLEADOS ORDER BY Nombre"

    ''' <summary>
    ''' Read by position. Only indexes 9, 11, 12 and 13 hold names, and 11 and 13 both give
    ''' RETIRADAS_EMPLEADO; any other index gives an empty text.
    ''' </summary>
    Public ReadOnly Enum_Tablas() As String = {"", "", "", "", "", "", "", "", "", "VARIOS", "", "RETIRADAS_EMPLEADO", "GASTOS_EMPLEADO", "RETIRADAS_EMPLEADO"}
    ''' <summary>
    ''' Index 6 opens the sum query that template 4 wraps, and index 14 closes it with ";". The
    ''' other indexes are empty.
    ''' </summary>
    Public ReadOnly Enum_ComandosSQLBD() As String = {"", "", "", "", "", "", "SELECT SUM(T.Cantidad) AS ImporteFinal FROM (SELECT ", "", "", "", "", "", "", "", ";"}

    ''' <summary>
    ''' Template 4 totals one table for a book and a day: slots 2, 4, 6, 8 and 10 take the command,
    ''' the book, the table, the date and the closing command.
    ''' </summary>
    Public Function gCadenaComandoBD(ByVal n As Integer) As String()
        ' n is not read. Each call gives a new 11-slot array, so a caller can fill it without
        ' touching another caller's copy. Joined with the command at index 6, book X, table
        ' RETIRADAS_EMPLEADO and date D, it reads: SELECT SUM(T.Cantidad) AS ImporteFinal FROM
        ' (SELECT 'X' AS Libro) L INNER JOIN RETIRADAS_EMPLEADO T ON T.TipoMarcaje = L.Libro WHERE
        ' T.Fecha = 'D';
        Return {"", "", "", "'", "", "' AS Libro) L INNER JOIN ", "", " T ON T.TipoMarcaje = L.Libro WHERE T.Fecha = '", "", "'", ""}
    End Function

    Public Class Enum_Formatofecha
        ''' <summary>
        ''' "HH" is the 24-hour hour in .NET format strings. Format_fecha_hora.Hora gives the same
        ''' value.
        ''' </summary>
        Public Const Hora As String = "HH"
    End Class

    Public Class Format_fecha_hora
        Public Const Hora As String = "HH"
    End Class

    Public Class Campos_Pedidos_cabe
        Public Const ImporteFinal As String = "ImporteFinal"
    End Class

    Public Class Campos_Varios
        Public Const HoraInicio As String = "HoraInicio"
        Public Const HoraFin As String = "HoraFin"
    End Class

    Public Class TablaVarios
        Public Const IdDiaHoy As String = "IdDiaHoy"
    End Class

    Public Class Campos_Empleado
        Public Const Id As String = "Id"
        Public Const Nombre As String = "Nombre"
        Public Const Apellido1 As String = "Apellido1"
        Public Const Imagen As String = "Imagen"
        Public Const ColorBoton As String = "ColorBoton"
        Public Const Activo As String = "Activo"
        Public Const KeyEmpleado As String = "KeyEmpleado"
    End Class

    ''' <summary>The till settings that the cash figures filter and convert by.</summary>
    Public Class ConfiguracionTPV
        Public Class Retiradas
            ''' <summary>
            ''' Read from My.Settings on every access, so a changed setting shows at once.
            ''' </summary>
            Public Shared ReadOnly Property CajeroPorDefecto As String
                Get
                    Return My.Settings.CajeroPorDefecto
                End Get
            End Property
        End Class

        Public Class MonedaAlternativa
            Public Shared ReadOnly Property Activa As Boolean
                Get
                    Return My.Settings.MonedaAlternativaActiva
                End Get
            End Property
            Public Shared ReadOnly Property Moneda As Integer
                Get
                    Return My.Settings.MonedaAlternativa
                End Get
            End Property
            Public Shared ReadOnly Property Cambio As Double
                Get
                    Return My.Settings.CambioMoneda
                End Get
            End Property
        End Class
    End Class

    Public Class clsNeto
        ''' <summary>An amount already in the base currency: only rounded to the currency's decimals.</summary>
        Public Shared Function MonedaBase_NoConvertir(ByVal importe As Double, ByVal decimales As Integer) As Double
            ' Math.Round rounds halves to even by default: 2.5 gives 2 and 3.5 gives 4 at 0
            ' decimals. A decimales value outside 0 to 15 throws ArgumentOutOfRangeException.
            Return Math.Round(importe, decimales)
        End Function
    End Class
End Module
