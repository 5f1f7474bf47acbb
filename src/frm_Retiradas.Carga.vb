' Handles the till cash-withdrawal screen: on load it reads the till's decimal pattern and its
' cashier from the database, builds the employee panel, and shows Frame4 only when
' AccesoAdministrador contains a given localized text. Accept parses and rounds the typed amount,
' then either swaps GroupBox1 for GroupBox2 or warns and refocuses the amount box. Load must run
' first, since every query goes through ConBaseDatos, which is built there from Cn.
Imports Utilidades.DataGridViewDB
Imports Utilidades.LC
Imports PanelTactil.PanelTactil
Imports System.IO
Imports System.Data.OleDb
Imports LocucionVoz.LocucionVoz
Imports Avisos.Avisador
Partial Public Class frm_Retiradas
    Inherits System.Windows.Forms.Form

    Dim Cn As OleDbConnection
    Dim Redimen As Utilidades.Redimensionar
    Dim Obj_Color As Utilidades.Colorear

    Dim NickDependiente As String
    Dim PassDependiente As String
    Dim DatosCajaActual As String
    Dim CajaActual As String

    Dim AccesoAdministrador As String

    ''' <summary>
    ''' Shared reference to a form instance; exiting clears it.
    ''' </summary>
    Shared fm_Retiradas As frm_Retiradas

    ''' <summary>
    ''' Number of decimal places used to round the withdrawal amount in cmdAceptar_Click.
    ''' </summary>
    Dim Patron_Apertura As Integer
    Dim ConBaseDatos As Utilidades.ConexionBD
    Dim CajeroActualCaja as Long
    Dim NombreCajeroActualCaja as String

    ''' <summary>
    ''' Threshold the rounded amount must strictly exceed for the withdrawal to go ahead.
    ''' </summary>
    Dim Importe_Minimo_Retirada As double

    Private Sub cmdSalir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_Salir.Click
        fm_Retiradas = Nothing
        Me.Close()
    End Sub

    Private Sub frm_Retiradas_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Must be created before PantallaInicial, because CargarDatosIniciales queries through it.
        ConBaseDatos = New Utilidades.ConexionBD(Cn)

        PantallaInicial()
        txtImporte.Select()
        txtImporte.BackColor = Obj_Color.ObtenerColor_Foco
    End Sub

    Public Sub PantallaInicial()
        CargarDatosIniciales()

        Call InsertarEmpleados()
        Call Mostrar()

        ' Frame4 stays hidden unless AccesoAdministrador contains localized text 1939.
        If AccesoAdministrador.Contains(VariablesGlobales.Instance.Idioma.DevuelveTexto(1939, "")) = True Then
            Me.Frame4.Visible = True
        End If

    End Sub

    Public Sub CargarDatosIniciales()
        Dim DR As DataTableReader

        'LEEMOS EL PATRON_CAJA
        DR = ConBaseDatos.ConsultaBD_DataTableReader("SELECT PATRON_CAJA,IMPORTE_MINIMO_RETIRADAS FROM Configuracion")
        ' If Configuracion has no rows, Patron_Apertura keeps its previous value; a null
        ' PATRON_CAJA gives 0 decimal places.
        If DR.Read Then
            Patron_Apertura = CInt(IIf(IsDBNull(DR("PATRON_CAJA")), 0, DR("PATRON_CAJA")))
            Importe_Minimo_Retirada = CDbl(IIf(IsDBNull(DR("IMPORTE_MINIMO_RETIRADAS")), 0, DR("IMPORTE_MINIMO_RETIRADAS")))
        End If

        ' CajaActual is concatenated into the SQL text as-is, so it must hold a plain till code.
        ' If no till matches, both cashier fields stay unchanged.
        DR = ConBaseDatos.ConsultaBD_DataTableReader("SELECT CODCLI,CODTRA FROM CAJAS WHERE COD_CAJA = " & CajaActual & " ")
        If DR.Read Then
            NombreCajeroActualCaja = CStr(DR("CODCLI"))
            CajeroActualCaja = CLng(DR("CODTRA"))
        End If
    End Sub

    Private Sub lblTitulo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblTitulo.Click
        ' Builds StartupPath\ayuda\ plus the lowercased title with colons removed plus .pdf, and
        ' opens it with the default program only if the file exists.
        If System.IO.File.Exists(Application.StartupPath & "\ayuda\" & LCase(Replace(lblTitulo.Text, ":", "")) & ".pdf") Then
            Process.Start((Application.StartupPath & "\ayuda\" & LCase(Replace(lblTitulo.Text, ":", "")) & ".pdf"))
        End If
    End Sub

    Private Sub Bandera_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Bandera.Click
        ' Hands the connection, the employee credentials, the resize helper and the till data to
        ' the regional settings form, which opens modeless.
        Dim Idioma As New ConfRegional.frm_Principal(Cn, NickDependiente, PassDependiente, Redimen, DatosCajaActual)

        Idioma.Show()
    End Sub

    Private Sub txtImporte_GotFocus(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtImporte.GotFocus
        ' Pairs with LostFocus to highlight the amount box while it has focus; BackColor is set
        ' through late binding on the sender.
        eventSender.BackColor = Obj_Color.ObtenerColor_Foco
    End Sub

    Private Sub txtImporte_LostFocus(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtImporte.LostFocus
        eventSender.BackColor = Obj_Color.ObtenercolorTextBox

    End Sub

    Private Sub txtImporte_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtImporte.TextChanged
    End Sub

    Private Sub cmdAceptar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAceptar.Click
        Dim Importe As Decimal
        Avisador.LimpiarError(Importe)

        'Capturamos el error por el que no se efectua la retirada
        Importe = CDec(FormatNumber(Val(txtImporte.Text), Patron_Apertura, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
        ' Accepts only amounts that are not negative and strictly above the minimum. With a
        ' minimum of 5, an amount of 5 is rejected and 5.01 is accepted.
        If Importe >= 0 And Importe > Importe_Minimo_Retirada Then
            ' GroupBox2 takes GroupBox1's position so the employee step appears in the same place.
            GroupBox2.Location = GroupBox1.Location
            GroupBox2.Visible = True
            GroupBox1.Visible = False
            Me.cmd_Salir.Visible = True

        Else
            MsgBox("El importe del Retiro es menor que el permitido", MsgBoxStyle.Exclamation, "No se realizará la retirada")
            txtImporte.Focus()

        End If

    End Sub


End Class
