' A touch-screen form that loads employees into a button panel, lets staff pick one and type a
' password and an amount, and inserts a dated row with the employee, amount and gLibro value into
' one table. Each employee button carries a ClaseEmpleado record. A tap copies the record's id and
' access key into the Tag properties of the name label and password box, and the accept handler
' checks those tags before it inserts the row. ObtenerRetirado and ObtenerGastos fill a shared
' command template to total today's rows from two other tables. AsignarDiaVenta decides whether
' the sales day is today or tomorrow from stored start and end hours. On Shown a licence check may
' open an expiry notice and close the form, and every close path sets the shared g_Parent to
' Temporal.
Option Compare Text
Imports System.Data.OleDb
Imports Utilidades
Imports System.Reflection
Imports System.IO
Imports PanelTactil
Imports Avisos
Imports LocucionVoz
Imports ConfRegional

Partial Public Class frm_Retiradas
    Inherits System.Windows.Forms.Form

    ' **** Variables comunes a todos los formularios *****
    Private conn As OleDbConnection
    ''' <summary>
    ''' Passed unchanged to the expiry notice opened from the Shown handler.
    ''' </summary>
    Dim objRedimensionar As Redimensionar

    Dim gUsuarioBD As String        ' Almacena el usuario de la base de datos.
    Dim gNomBD As String            ' Almacena el path de la base se datos.
    ''' <summary>
    ''' Passed to the expiry notice together with the database user and name.
    ''' </summary>
    Dim gPwdBD As String
    Dim gRutaImg As String          ' Almacena el path de las imagenes.
    Dim gFormatoFechaHora As String ' Almacena el formato de fecha y hora.

    ''' <summary>
    ''' Shared by all instances; the accept handler, the failed licence check and FormClosing each
    ''' assign Temporal to it.
    ''' </summary>
    Shared g_Parent As frm_Retiradas
    Shared Temporal As frm_Retiradas

    ' Almacena el total de decimales para la moneda.
    Dim gtotalDecimales As Integer

    ''' <summary>
    ''' Every query and the insert in this form go through this connection object.
    ''' </summary>
    Dim objConexionBD As ConexionBD

    ''' <summary>
    ''' Used as a filter value in both totals and written into the TipoMarcaje column of each new
    ''' row.
    ''' </summary>
    Dim gLibro As String            ' Almacena el Número de Libro 
    ' **** Fin Variables comunes a todos los formularios *****

    ''' <summary>
    ''' Obtiene el total retirado en efectivo del día de hoy.
    ''' </summary>
    ''' <returns>Cantidad en metálico retirado.</returns>
    Function ObtenerRetirado() As Double
        Dim retirado As Double = 0
        ' The even slots of the template returned by gCadenaComandoBD(4) receive a command, the
        ' book, a table and today's date, and String.Concat then joins every slot in index order
        ' into the query text.
        Dim partesSql() As String = gCadenaComandoBD(4)
        partesSql(2) = Enum_ComandosSQLBD(6)
        partesSql(4) = gLibro
        partesSql(6) = Enum_Tablas(11)
        ' The date filter is text built from the current clock with gFormatoFechaHora, so it has
        ' to match how the dates were stored.
        partesSql(8) = Format(Date.Now, gFormatoFechaHora)
        partesSql(10) = Enum_ComandosSQLBD(14)

        Dim cadena As String = String.Concat(partesSql)

        Dim dtr As DataTableReader
        dtr = objConexionBD.ConsultaBD_DataTableReader(cadena)

        ' Only the first row is read; no row, a null value or a value of zero or below all leave
        ' the result at 0.
        If dtr.Read() Then
            If IsDBNull(dtr(Campos_Pedidos_cabe.ImporteFinal)) = False Then
                If dtr(Campos_Pedidos_cabe.ImporteFinal) > 0 Then
                    ' FormatNumber returns text rounded to gtotalDecimales places, which is
                    ' converted back to Double on assignment, e.g. 12.3456 with 2 decimals becomes
                    ' 12.35.
                    retirado = FormatNumber(dtr(Campos_Pedidos_cabe.ImporteFinal), gtotalDecimales, TriState.True, TriState.True, TriState.True)
                End If
            End If
        End If

        Return retirado

    End Function

    ''' <summary>
    ''' Obtiene el total retirado en gastos del día de hoy.
    ''' </summary>
    ''' <returns>Cantidad en metálico retirado.</returns>
    Function ObtenerGastos() As Double
        Dim gastos As Double = 0
        Dim partesSql() As String = gCadenaComandoBD(4)
        partesSql(2) = Enum_ComandosSQLBD(6)
        partesSql(4) = gLibro
        ' Identical to ObtenerRetirado except for the table slot, so any change to the template
        ' layout must be made in both functions.
        partesSql(6) = Enum_Tablas(12)
        partesSql(8) = Format(Date.Now, gFormatoFechaHora)
        partesSql(10) = Enum_ComandosSQLBD(14)

        Dim cadena As String = String.Concat(partesSql)

        Dim dtr As DataTableReader
        dtr = objConexionBD.ConsultaBD_DataTableReader(cadena)

        If dtr.Read() Then
            If IsDBNull(dtr(Campos_Pedidos_cabe.ImporteFinal)) = False Then
                If dtr(Campos_Pedidos_cabe.ImporteFinal) > 0 Then
                    gastos = FormatNumber(dtr(Campos_Pedidos_cabe.ImporteFinal), gtotalDecimales, TriState.True, TriState.True, TriState.True)
                End If
            End If
        End If

        Return gastos

    End Function

    ''' <summary>
    ''' Returns the current date and time, moved forward one day when the stored working day crosses
    ''' midnight and its end hour has come.
    ''' </summary>
    Function AsignarDiaVenta() As Date

        Dim hora_inicio_dia As Integer
        Dim hora_fin As Integer
        ' Only the hour of the current time is compared, so minutes have no effect on the result.
        Dim hora_actual As Integer = CInt(Format(Date.Now, Enum_Formatofecha.Hora))
        ' The start and end hours are read from the row keyed by the database user, with single
        ' quotes doubled inside the literal.
        Dim sqlDia As String = "SELECT " & Campos_Varios.HoraInicio & ", " & _
                                Campos_Varios.HoraFin & " FROM " & _
                                Enum_Tablas(9) & " WHERE " & TablaVarios.IdDiaHoy & " = '" & _
                                Replace(gUsuarioBD, "'", "''") & "'"
        Dim dtrDia As DataTableReader
        dtrDia = objConexionBD.ConsultaBD_DataTableReader(sqlDia)
        ' With no matching row both hours stay 0, the comparison below fails and today is
        ' returned.
        If dtrDia.Read Then
            Try
                hora_inicio_dia = CInt(Format(dtrDia(Campos_Varios.HoraInicio), Format_fecha_hora.Hora))
                hora_fin = CInt(Format(dtrDia(Campos_Varios.HoraFin), Format_fecha_hora.Hora))
            Catch ex As Exception
                hora_inicio_dia = 0
                hora_fin = 0
            End Try
        End If

        ' Tratamiento de asignar día de hoy o mañana a un pedido.
        Dim diaVenta As Date = Date.Now

        ' Si la hora de inicio del día es mayor que la hora de fin, debe ser el día siguiente.
        If hora_inicio_dia > hora_fin Then

            ' Si hora actual es menor que la hora de fin, debe ser el mismo día;
            ' en caso contrario ponemos el día de mañana.
            If hora_actual >= hora_fin Then
                ' With start 20 and end 4, a call at 02:00 gives 2 < 4 and returns today, while one
                ' at 21:00 returns tomorrow; when the start hour is not above the end hour, today
                ' is returned.
                diaVenta = Date.Now.AddDays(1)
            End If
        End If

        ' The returned value keeps the current time of day, not midnight.
        Return diaVenta
    End Function

    ' *** Inserta en el panel todos los emplados para poder registrar gastos o retiradas
    ' *** Estos empleados pueden ser inactivos si son administradores
    Private Sub InsertarEmpleados()
        ' pos rises by 100 per employee, so (pos - 1000) \ 100 Mod 4 goes 0, 1, 2, 3 and round again.
        Dim pos As Integer = 1000
        Dim lstPanel As New List(Of Object)
        Dim dtrEmpleado As DataTableReader
        ' Each row of sql_Empleados becomes one button.
        dtrEmpleado = objConexionBD.ConsultaBD_DataTableReader(sql_Empleados)
        While dtrEmpleado.Read
            objPanel_Empleado = New ObjetoPanel

            ' An image is loaded only when the field is non-null, non-empty and the file exists
            ' under the startup path plus gRutaImagenes.
            If IsDBNull(dtrEmpleado(Campos_Empleado.Imagen)) = False Then
                If dtrEmpleado(Campos_Empleado.Imagen).ToString.Length > 0 Then    ' Si el campo imagen ya no está vacio!
                    If IO.File.Exists(Application.StartupPath & gRutaImagenes & dtrEmpleado(Campos_Empleado.Imagen)) = True Then
                        objPanel_Empleado.ImagenPictureBox = System.Drawing.Bitmap.FromFile(Application.StartupPath & gRutaImagenes & dtrEmpleado(Campos_Empleado.Imagen))
                    End If
                End If
            End If


            ' A stored colour is read as an ARGB integer; an empty field falls back to
            ' ObtenerColor.
            If dtrEmpleado(Campos_Empleado.ColorBoton).ToString.Length > 0 Then
                objPanel_Empleado.ColorBoton = Color.FromArgb(CInt(dtrEmpleado(Campos_Empleado.ColorBoton)))
            Else
                Dim resto = (pos - 1000) \ 100 Mod 4
                objPanel_Empleado.ColorBoton = ObtenerColor(resto)
            End If
            objPanel_Empleado.AlineacionTextoLabel = ContentAlignment.MiddleCenter
            objPanel_Empleado.ColorLetraLabel = lblTitulo.ForeColor
            objPanel_Empleado.ModoTamañoImagenPictureBox = PictureBoxSizeMode.Zoom
            objPanel_Empleado.FuenteTextoBoton = New Font(lblTitulo.Font.FontFamily, 12, FontStyle.Bold)
            objPanel_Empleado.TextoLabel = dtrEmpleado(Campos_Empleado.Nombre) & " " & dtrEmpleado(Campos_Empleado.Apellido1)
            objPanel_Empleado.Anchor = AnchorStyles.Top + AnchorStyles.Left

            ' KeyEmpleado becomes the access key that the accept handler compares with the typed
            ' password.
            Dim empleado As New ClaseEmpleado(dtrEmpleado(Campos_Empleado.Id).ToString, _
                                              dtrEmpleado(Campos_Empleado.Nombre).ToString, _
                                              dtrEmpleado(Campos_Empleado.Apellido1).ToString, _
                                              dtrEmpleado(Campos_Empleado.Imagen).ToString, _
                                              dtrEmpleado(Campos_Empleado.ColorBoton).ToString, _
                                              dtrEmpleado(Campos_Empleado.Activo).ToString, _
                                              dtrEmpleado(Campos_Empleado.KeyEmpleado).ToString)

            ' Valor carries the record back to ClickEmpleado when the button is tapped.
            objPanel_Empleado.Valor = empleado

            AddHandler objPanel_Empleado.ClickBoton, AddressOf ClickEmpleado

            lstPanel.Add(objPanel_Empleado)

            ' Pasamos de empleado
            pos += 100
        End While
        ' Mostramos la lista del panel
        panelEmpleados.MostrarLista(lstPanel)
    End Sub

    ' *** Muestra el código y nombre del usuario seleccionado en el panel de empleados
    Private Sub ClickEmpleado(ByVal sender As Object, ByVal opcion As ObjetoPanel) Handles objPanel_Empleado.ClickBoton

        ' *** Obtenemos la clase del empleado
        Dim empleadoClase As ClaseEmpleado
        ' Valor has to hold a ClaseEmpleado, as set in InsertarEmpleados, or this cast raises an
        ' exception.
        empleadoClase = CType(opcion.Valor, ClaseEmpleado)

        ' *** Mostramos el nombre del empleado
        lblNomUsuario.Text = empleadoClase.Nombre + " " + empleadoClase.Apellido
        ' *** Asignamos un tag con el id del empleado
        lblNomUsuario.Tag = empleadoClase.IdEmpleado
        ' *** Asignamos un tag con la clave de acceso del empleado
        txtClave.Tag = IIf(IsDBNull(empleadoClase.ClaveAcceso), "", empleadoClase.ClaveAcceso)
    End Sub

    ''' <summary>
    ''' Maps 0 to fr_Zoom1, 1 to fr_Zoom4, 2 to fr_Zoom3 and 3 to fr_Zoom2; any other value returns
    ''' Color's default value.
    ''' </summary>
    Private Function ObtenerColor(ByVal pos As Integer) As Color
        Dim resultado As Color
        Select Case pos
            Case 1
                resultado = fr_Zoom4.BackColor

            Case 2
                resultado = fr_Zoom3.BackColor

            Case 3
                resultado = fr_Zoom2.BackColor

            Case 0
                resultado = fr_Zoom1.BackColor
            Case Else

        End Select
        Return resultado
    End Function

    Private Sub ClickAceptarEmpleado(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptarEmpleado.Click
        ' Saving needs a selected employee, a stored key and a typed password equal to that key;
        ' otherwise the click does nothing and the form stays open.
        If lblNomUsuario.Tag IsNot Nothing AndAlso Me.txtClave.Tag IsNot Nothing AndAlso Me.txtClave.Tag = Me.txtClave.Text Then
            ' *** Guardamos la retrada o el gasto
            GuardarRetirada(CInt(lblNomUsuario.Tag))
            ' Set before Close; FormClosing assigns the same value again.
            g_Parent = Temporal
            Me.Close()
        End If
    End Sub


    ' *** Guardamos la retrada o el gasto del empleado que pulso guardar
    Public Sub GuardarRetirada(ByVal codigoEmp As Long)
        ' *** Creamos la consula del insert
        Dim strSQL As String = "INSERT INTO " & Enum_Tablas(13) & " (Fecha, Hora, IdEmpleado, Cantidad, TipoMarcaje) "
        ' Date and time are written as text in the current culture's short formats.
        strSQL += "VALUES('" + Date.Now.ToShortDateString + "', "
        strSQL += "'" + Date.Now.ToShortTimeString + "', "
        strSQL += codigoEmp & ", "
        ' The amount text has passed through the KeyPress filter; empty text makes CDbl raise an
        ' exception before any insert. The number is written with a point, whatever the culture.
        strSQL += CDbl(txtImporte.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ", "
        ' The book value is stored with quotes doubled, and it is the same value the totals filter
        ' by.
        strSQL += "'" + Replace(gLibro, "'", "''") + "' "
        strSQL += ")"
        ' *** Lanzamos la consulata
        objConexionBD.Insert_BD_Local(Enum_Tablas(13), strSQL)
    End Sub

    ''' <summary>
    ''' Cancel only hides both group boxes and the exit button; the form stays open and the selected
    ''' employee and tags are kept.
    ''' </summary>
    Private Sub ClickCancelarEmpleado(sender As Object, e As EventArgs) Handles cmdCancelarEmpleado.Click
        GroupBox2.Visible = False
        GroupBox1.Visible = False
        cmd_Salir.Visible = False
    End Sub


    Private Sub txtImporte_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtImporte.KeyPress

        Dim objcomprobaciones As New Comprobaciones
        ' textoNumerico decides which character reaches the box, using gtotalDecimales as the
        ' limit on decimal places.
        e.KeyChar = objcomprobaciones.textoNumerico(e.KeyChar, sender, gtotalDecimales)

    End Sub

    Private Sub frm_Retiradas_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim objUtilidades As New Utilidades.Utilidades1(objConexionBD, gUsuarioBD, gNomBD, gRutaImg, Application.StartupPath)
        Dim tLicencia As Integer
        tLicencia = objUtilidades.ObtenerTipoLic()

        ' And and Or do not short-circuit, so ComprobarFechas runs even for a demo licence; the
        ' form stays open for a demo, or when the dates check passes and the type is not
        ' ModuloTPV.
        If (tLicencia = Enum_TipoLicencia.Demo) Or (objUtilidades.ComprobarFechas(tLicencia) And (tLicencia = Enum_TipoLicencia.ModuloTPV) = False) Then
            Exit Sub
        Else
            ' In every other case the modal expiry notice is shown first, and the form closes once
            ' it is dismissed.
            Dim frmmodcaducado As New Avisos.frmModCaducado(conn, gUsuarioBD, gNomBD, objRedimensionar, gPwdBD)
            frmmodcaducado.ShowDialog()
            g_Parent = Temporal
            Me.Close()
        End If
    End Sub

    Private Sub frm_Retiradas_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        g_Parent = Temporal
    End Sub


    Private Sub ImagenTitulo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImagenTitulo.Click
        ' Tapping the title image reveals the name of the running assembly.
        lblDll.Text = Assembly.GetExecutingAssembly().GetName().Name
        lblDll.Visible = True
    End Sub

    ''' <summary>
    ''' Immutable record attached to each panel button; every value is kept as a string, and this
    ''' form reads only the id, name, surname and access key.
    ''' </summary>
    Private Class ClaseEmpleado
        Private _idEmpleado As String
        Private _nombre As String
        Private _apellido As String
        Private _imagen As String
        Private _colorBoton As String
        Private _activo As String
        ''' <summary>
        ''' Holds KeyEmpleado, which ClickEmpleado copies into the password box's Tag.
        ''' </summary>
        Private _claveAcceso As String

        Public Sub New(ByVal idEmp As String, ByVal nombreEmp As String, ByVal apellidoEmp As String, ByVal imagenEmp As String, ByVal colorEmp As String, ByVal activoEmp As String, ByVal claveEmp As String)
            _idEmpleado = idEmp
            _nombre = nombreEmp
            _apellido = apellidoEmp
            _imagen = imagenEmp
            _colorBoton = colorEmp
            _activo = activoEmp
            _claveAcceso = claveEmp
        End Sub

        Public ReadOnly Property IdEmpleado() As String
            Get
                Return _idEmpleado
            End Get
        End Property

        Public ReadOnly Property Nombre() As String
            Get
                Return _nombre
            End Get
        End Property

        Public ReadOnly Property Apellido() As String
            Get
                Return _apellido
            End Get
        End Property

        Public ReadOnly Property Imagen() As String
            Get
                Return _imagen
            End Get
        End Property

        Public ReadOnly Property ColorBoton() As String
            Get
                Return _colorBoton
            End Get
        End Property

        Public ReadOnly Property Activo() As String
            Get
                Return _activo
            End Get
        End Property

        Public ReadOnly Property ClaveAcceso() As String
            Get
                Return _claveAcceso
            End Get
        End Property
    End Class
End Class
