' Builds the withdrawals form as one shared instance and prepares its connections and appearance.
' The constructor first reads the disk and processor serials from a help database in the startup
' folder, because the resizer and colouring helpers are built from them. It then opens the main
' connection, works out the database name and reads a configured value. Last, it calls
' lanzarPrincipal to colour, resize and translate the form. Disco, Procesador, conexion and
' dimensiones are fields that later steps read, so the constructor's order must be kept.
Imports System.Data.OleDb
Imports System.IO

Imports Utilidades
Imports PanelTactil
Imports BotonAyuda
Imports LocucionVoz.Alertas
Imports System.Drawing.Printing
Imports Avisos

Partial Public Class frm_Retiradas
    Inherits Form

    Dim conexion As OleDbConnection
    Dim conexion_informes As OleDbConnection
    Dim dimensiones As Redimensionar
    Dim Colorear As Utilidades.Colorear
    Dim miVariablesIniciales As New VariablesIniciales
    Dim NombreBD As String = Mensajes.getString(7655) 'variable que establece el titulo del formulario
    Dim bsincro As Boolean = EjecutarBoolean(1488) 'true realiza la sincronizacion de BBDD y permite modificar ventas ya realizadas
    Dim idcliente_sincro As Integer = My.Settings.sincro_idcliente
    Dim idgrupo_central_sincro As Long = My.Settings.sincro_idgrupo_central
    Dim NombreTablaSincro As String = ""
    Dim Disco As String
    Dim Procesador As String
    'variables redimension formulario
    Dim principal_ancho As Double
    Dim principal_alto As Double

    Dim ValorConfigurado As String
    Dim IdentificadorEquipo As String

    'Para la sincronizacion
    Dim NombreBD_Local As String
    Dim Conexion_Remota As ConexionBD

    ''' <summary>
    ''' Holds the single form handed out by Instance; it stays Nothing until the first access, and
    ''' the next access after the form is closed replaces it.
    ''' </summary>
    Private Shared _Instance As frm_Retiradas

    Public Sub New()
        InitializeComponent()
        ObtenerDisco_Procesador(Disco, Procesador)

        ' conexion must be set before the resizer and obtenerNombreBD, which both read it.
        Conexion_Remota = ConexionBD.AbrirConexion()
        conexion = Conexion_Remota._conexion
        dimensiones = New Redimensionar(conexion, Disco, Procesador)

        NombreBD_Local = obtenerNombreBD()

        ValorConfigurado = Mensajes.getString(1918)
        ' The two serials are joined with no separator.
        IdentificadorEquipo = Disco & Procesador

        Dim datareader As DataTableReader = Conexion_Remota.ConsultaBD_DataTableReader(Mensajes.getString(7693))
        ' Without a row, ValorConfigurado keeps the default set above; a NULL column also falls
        ' back to that default.
        If datareader.Read Then ValorConfigurado = CStr(IIf(IsDBNull(datareader.Item(Mensajes.getString(7748))), Mensajes.getString(1918), datareader.Item(Mensajes.getString(7748))))

        lanzarPrincipal()

        ' Matching is on the lower-cased connection string, so a SQL Server provider replaces the
        ' synchronisation flag and title chosen in the field initialisers.
        If LCase(Conexion_Remota._conexion.ConnectionString).Contains(My.Resources.resrecursos.Proveedor_Sql) Or LCase(Conexion_Remota._conexion.ConnectionString).Contains(My.Resources.resrecursos.Proveedor_sqlodbc) Then
            bsincro = EjecutarBoolean(1500)
            NombreBD = Mensajes.getString(7676)
        End If
    End Sub

    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idiomaTrad As String) As frm_Retiradas
        Get
            If _Instance Is Nothing OrElse _Instance.IsDisposed Then
                _Instance = New frm_Retiradas(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                ' While the form is open, a later access creates nothing new and only brings it forward.
                _Instance.Activate()
            End If

            Return _Instance
        End Get
    End Property

    Public Sub lanzarPrincipal()

        AbroConexionInformes()

        Colorear = New Utilidades.Colorear(conexion, Disco, Procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + My.Resources.resrecursos.base + Me.GetType.ToString)
        Colorear.ColorearFormulario(Me)

        ' Loads the stored main size, resizes the form from its current size to it, then records
        ' the size actually reached.
        dimensiones.ObtenerDimensiones(principal_ancho, principal_alto)
        dimensiones.CambiarTamaño(Me, Me.Width, Me.Height, principal_ancho, principal_alto, EjecutarBoolean(0))

        principal_ancho = Me.Width
        principal_alto = Me.Height

        TraducirFormulario()

    End Sub

    ''' <summary>
    ''' Both serials come back empty when the query returns no row.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""

        Dim cadenaConexion = My.Resources.resrecursos.Proveedor_Cadena + System.Windows.Forms.Application.StartupPath + My.Resources.resrecursos.conexion_ayuda
        Dim conn As OleDbConnection = New OleDbConnection(cadenaConexion)
        conn.Open()
        Dim conexionAyuda = New ConexionBD(conn)

        Dim datareader As DataTableReader = conexionAyuda.ConsultaBD_DataTableReader(My.Resources.resrecursos.ConsultaIDAplicacion)
        If datareader.Read Then
            disco = datareader.Item(My.Resources.resrecursos.SerialDD)
            procesador = datareader.Item(My.Resources.resrecursos.SerialCPU)
        End If

        conn.Close()
    End Sub

    Public Sub AbroConexionInformes()
        Dim cadenaConexion = My.Resources.resrecursos.Proveedor_Cadena + System.Windows.Forms.Application.StartupPath + My.Resources.resrecursos.conexion_ayuda
        ' Only builds the connection to the same help database; it is not opened here.
        conexion_informes = New OleDbConnection(cadenaConexion)
    End Sub

    ''' <summary>
    ''' Obtiene la ruta del archivo de la BD en el que estan las tablas que vamos a utilizar para llamararlas más facilmente
    ''' </summary>
    Function obtenerNombreBD() As String
        ' Keeps the data source's file name without its folder, cut at the first separator from
        ' the resources.
        Dim nombreBaseDatos As String = Split(Path.GetFileName(conexion.DataSource), My.Resources.resrecursos.punto)(0)

        If LCase(Conexion_Remota._conexion.ConnectionString).Contains(My.Resources.resrecursos.Proveedor_Sql) Or LCase(Conexion_Remota._conexion.ConnectionString).Contains(My.Resources.resrecursos.Proveedor_sqlodbc) Then
            ' For SQL Server the catalogue name replaces the file-derived name.
            nombreBaseDatos = conexion.Database
        End If

        ' Upper-casing makes the result the same whatever case the source used.
        Return UCase(nombreBaseDatos)
    End Function
End Class
