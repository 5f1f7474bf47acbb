' Builds the withdrawal form: the constructor takes an open OleDb connection, two database path
' parts, a resizing helper and a translation setting, stores them in fields, derives the combined
' database path and the operations database name, and only then calls lanzarPrincipal. Field
' initializers run before the constructor body, so the values from partirVariableLicencia and the
' first VariablesIniciales instance exist before any constructor line. The last step checks the
' connection string and, when it matches either of two eTipoServidor kinds, overwrites
' perfil_supervisor and Descripcion.
Imports System.Data.OleDb
Imports Utilidades
Imports PanelTactil

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Retiradas
    Inherits System.Windows.Forms.Form

    Private _cn As OleDbConnection
    Private cnAyuda As OleDbConnection
#Region "Propiedades Privadas"
    Private r As Redimensionar
    Private clr As Colorear
    ''' <summary>
    ''' This instance, created by the initializer, is the one read when NombreBdTpv and
    ''' NombreBdAlbaranes are set; the constructor replaces it afterwards, so any later read of vi
    ''' sees a different instance.
    ''' </summary>
    Private vi As New VariablesIniciales
    Private NombreBdLocal As String
    Private NombreBdTpv As String
    Private NombreBdAlbaranes As String
    Private Traducir As String
    Private BdCentral As String
    Private NombreBdOperaciones As String
    Private Idiomas As Idiomas
    Private Descripcion As String = "Es la pantalla de retiradas de los vendedores para efectuarles los pagos"
    ''' <summary>
    ''' The constructor can overwrite this value, but only for the two connection-string kinds it
    ''' checks.
    ''' </summary>
    Private perfil_supervisor As Boolean = 1472
#End Region
    Private Shared instancia As frm_Retiradas

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Public WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtImporte As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblPuedeRetirar As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTotal3 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblRetirado As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblGastos As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblTotal2 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblTarjeta As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblcaja As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTotal1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblfacturado As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblinicial As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents panelEmpleados As PanelTactil.PanelTactil
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents txtClave As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblNomUsuario As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdCancelarEmpleado As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarEmpleado As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents LocucionVoz1 As LocucionVoz.LocucionVoz
    Friend WithEvents lblDll As System.Windows.Forms.Label

    ''' <summary>
    ''' Evaluated once, when the form object is created and before the constructor body runs; the
    ''' value is fixed for the life of the form.
    ''' </summary>
    Private RetirarTodoElEfectivoActivo As Integer = partirVariableLicencia(1476)
    Private CadenaConexion As ConexionBD
    ''' <summary>
    ''' Held as a Long and also evaluated at construction, before the constructor body.
    ''' </summary>
    Private limiteRetiradaEfectivo As Long = partirVariableLicencia(1480)
    Private codigoEmpleado As String = ""
    Private nombreEmpleado As String
    Friend WithEvents objPanel_Empleado As PanelTactil.ObjetoPanel
    Private totalEfectivo As Double
    Private totalRetirado As Double

    ''' <summary>
    ''' carga datos
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' These two reads happen before vi is replaced a few lines below, so they take their
        ' values from the instance created by the field initializer.
        NombreBdTpv = vi.nombreBD_Tpv
        NombreBdAlbaranes = vi.nombrebd_albaran

        _cn = conexion
        ' The check at the end of the constructor reads the connection string through this
        ' wrapper's _conexion member rather than through _cn.
        CadenaConexion = New ConexionBD(_cn)
        NombreBdLocal = disco
        NombreBd = proc
        r = tamaño
        vi = New VariablesIniciales
        Traducir = idiomaTrad
        ' The other parts read the caller's values, and the till's settings, under their own names.
        Me.conexion = conexion : Cn = conexion : conn = conexion
        Conexion_Remota = CadenaConexion : oConexion = CadenaConexion : ConexionBD = CadenaConexion : objConexionBD = CadenaConexion
        dimensiones = tamaño : Redimen = tamaño : objRedimensionar = tamaño
        Me.Disco = disco : Procesador = proc
        CajaActual = My.Settings.CodigoCaja : codCaja = CajaActual
        sTienda = My.Settings.CodigoTienda : sTipoMon = My.Settings.TipoMoneda : gLibro = My.Settings.Libro
        FormatoFecha = My.Settings.FormatoFecha : gFormatoFechaHora = My.Settings.FormatoFechaHora
        FormatoDecimales = My.Settings.Decimales : iNDecimales = FormatoDecimales : gtotalDecimales = FormatoDecimales
        AccesoAdministrador = My.Settings.AccesoAdministrador
        gUsuarioBD = My.Settings.UsuarioBD : gPwdBD = My.Settings.ClaveBD : gRutaImg = Application.StartupPath & gRutaImagenes
        NickDependiente = gUsuarioBD : PassDependiente = gPwdBD : DatosCajaActual = CajaActual

        ' The path is joined with no separator added: for example, disco "D:\Tienda\" and proc
        ' "Ventas.mdb" give "D:\Tienda\Ventas.mdb", so disco must already end with one.
        BdCentral = NombreBdLocal & NombreBd
        ' Runs after NombreBdLocal, NombreBd and BdCentral are all assigned, so any of them is
        ' available to it.
        NombreBdOperaciones = obtenerNombreBD()
        gNomBD = BdCentral

        ' Called only after every constructor argument is stored in its field.
        Call lanzarPrincipal()
        Obj_Color = Colorear

        ' The connection string is lowercased before both Contains checks, and because Or is used
        ' rather than OrElse, both checks are always evaluated.
        If LCase(CadenaConexion._conexion.ConnectionString).Contains(Utilidades.eTipoServidor.AccessMenu) Or
            LCase(CadenaConexion._conexion.ConnectionString).Contains(Utilidades.eTipoServidor.AccessNT) Then
            ' An Integer assigned to a Boolean field is converted under the language's rules; this
            ' branch also replaces the default Descripcion text.
            perfil_supervisor = 1484
            Descripcion = "EURO"

        End If
    End Sub

End Class
