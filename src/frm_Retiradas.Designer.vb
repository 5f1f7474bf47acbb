Partial Class frm_Retiradas
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Retiradas))
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me.components)
        Me.LblInfo_Zoom3 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom4 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom1 = New System.Windows.Forms.Label()
        Me.lblInfo_bandera = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom2 = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdCancelarEmpleado = New System.Windows.Forms.Button()
        Me.panelEmpleados = New PanelTactil.PanelTactil()
        Me.cmdAceptarEmpleado = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.txtClave = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblNomUsuario = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtImporte = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblRetirado = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblGastos = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblfacturado = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblinicial = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPuedeRetirar = New System.Windows.Forms.Label()
        Me.lblTotal1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblTarjeta = New System.Windows.Forms.Label()
        Me.lblcaja = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblTotal3 = New System.Windows.Forms.Label()
        Me.lblTotal2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.lbIdiomas = New System.Windows.Forms.ListBox()
        Me.fr_Zoom4 = New System.Windows.Forms.Button()
        Me.fr_Zoom3 = New System.Windows.Forms.Button()
        Me.fr_Zoom2 = New System.Windows.Forms.Button()
        Me.fr_Zoom1 = New System.Windows.Forms.Button()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.LocucionVoz1 = New LocucionVoz.LocucionVoz()
        Me.lblDll = New System.Windows.Forms.Label()
        Me.frHijo.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fr_botones.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.fr_cabecera.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 20
        '
        'LblInfo_Zoom3
        '
        resources.ApplyResources(Me.LblInfo_Zoom3, "LblInfo_Zoom3")
        Me.LblInfo_Zoom3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom3.Name = "LblInfo_Zoom3"
        '
        'LblInfo_Zoom4
        '
        resources.ApplyResources(Me.LblInfo_Zoom4, "LblInfo_Zoom4")
        Me.LblInfo_Zoom4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom4.Name = "LblInfo_Zoom4"
        '
        'LblInfo_Zoom1
        '
        resources.ApplyResources(Me.LblInfo_Zoom1, "LblInfo_Zoom1")
        Me.LblInfo_Zoom1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom1.Name = "LblInfo_Zoom1"
        '
        'lblInfo_bandera
        '
        resources.ApplyResources(Me.lblInfo_bandera, "lblInfo_bandera")
        Me.lblInfo_bandera.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfo_bandera.Name = "lblInfo_bandera"
        '
        'LblInfo_Zoom2
        '
        resources.ApplyResources(Me.LblInfo_Zoom2, "LblInfo_Zoom2")
        Me.LblInfo_Zoom2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom2.Name = "LblInfo_Zoom2"
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.frHijo.Controls.Add(Me.GroupBox2)
        Me.frHijo.Controls.Add(Me.GroupBox1)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH1)
        resources.ApplyResources(Me.frHijo, "frHijo")
        Me.frHijo.Name = "frHijo"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.cmdCancelarEmpleado)
        Me.GroupBox2.Controls.Add(Me.panelEmpleados)
        Me.GroupBox2.Controls.Add(Me.cmdAceptarEmpleado)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Panel5)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'cmdCancelarEmpleado
        '
        Me.cmdCancelarEmpleado.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdCancelarEmpleado, "cmdCancelarEmpleado")
        Me.cmdCancelarEmpleado.Name = "cmdCancelarEmpleado"
        Me.cmdCancelarEmpleado.UseVisualStyleBackColor = False
        '
        'panelEmpleados
        '
        Me.panelEmpleados.BackColor = System.Drawing.Color.FromArgb(CType(CType(56, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelEmpleados.ColorActivado = True
        Me.panelEmpleados.ColorFondoPanel = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.panelEmpleados.ColorVisible = True
        Me.panelEmpleados.FlechaDerVisible = True
        Me.panelEmpleados.FlechaIzqVisible = True
        resources.ApplyResources(Me.panelEmpleados, "panelEmpleados")
        Me.panelEmpleados.MovimientoActivado = True
        Me.panelEmpleados.MovimientoVisible = True
        Me.panelEmpleados.Name = "panelEmpleados"
        Me.panelEmpleados.NumColumnasPanelInterno = "3"
        Me.panelEmpleados.NumFilasPanelInterno = "3"
        '
        'cmdAceptarEmpleado
        '
        Me.cmdAceptarEmpleado.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdAceptarEmpleado, "cmdAceptarEmpleado")
        Me.cmdAceptarEmpleado.Name = "cmdAceptarEmpleado"
        Me.cmdAceptarEmpleado.UseVisualStyleBackColor = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.txtClave)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.lblNomUsuario)
        Me.Panel5.Controls.Add(Me.Label8)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'txtClave
        '
        Me.txtClave.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtClave, "txtClave")
        Me.txtClave.Name = "txtClave"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.SystemColors.InfoText
        Me.Label5.Name = "Label5"
        '
        'lblNomUsuario
        '
        resources.ApplyResources(Me.lblNomUsuario, "lblNomUsuario")
        Me.lblNomUsuario.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNomUsuario.Name = "lblNomUsuario"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.SystemColors.InfoText
        Me.Label8.Name = "Label8"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.txtImporte)
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.Controls.Add(Me.cmdAceptar)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.lblPuedeRetirar)
        Me.GroupBox1.Controls.Add(Me.lblTotal1)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.lblTotal3)
        Me.GroupBox1.Controls.Add(Me.lblTotal2)
        Me.GroupBox1.Controls.Add(Me.Label7)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'txtImporte
        '
        Me.txtImporte.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtImporte, "txtImporte")
        Me.txtImporte.Name = "txtImporte"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkGray
        Me.Panel4.Controls.Add(Me.lblRetirado)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.lblGastos)
        Me.Panel4.Controls.Add(Me.Label13)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'lblRetirado
        '
        Me.lblRetirado.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblRetirado, "lblRetirado")
        Me.lblRetirado.ForeColor = System.Drawing.Color.Black
        Me.lblRetirado.Name = "lblRetirado"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Name = "Label9"
        '
        'lblGastos
        '
        Me.lblGastos.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblGastos, "lblGastos")
        Me.lblGastos.ForeColor = System.Drawing.Color.Black
        Me.lblGastos.Name = "lblGastos"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Name = "Label13"
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdAceptar, "cmdAceptar")
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.UseVisualStyleBackColor = False
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Name = "Label15"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkGray
        Me.Panel2.Controls.Add(Me.lblfacturado)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.lblinicial)
        Me.Panel2.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'lblfacturado
        '
        Me.lblfacturado.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblfacturado, "lblfacturado")
        Me.lblfacturado.ForeColor = System.Drawing.Color.Black
        Me.lblfacturado.Name = "lblfacturado"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'lblinicial
        '
        Me.lblinicial.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblinicial, "lblinicial")
        Me.lblinicial.ForeColor = System.Drawing.Color.Black
        Me.lblinicial.Name = "lblinicial"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'lblPuedeRetirar
        '
        Me.lblPuedeRetirar.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblPuedeRetirar, "lblPuedeRetirar")
        Me.lblPuedeRetirar.ForeColor = System.Drawing.Color.Black
        Me.lblPuedeRetirar.Name = "lblPuedeRetirar"
        '
        'lblTotal1
        '
        Me.lblTotal1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblTotal1, "lblTotal1")
        Me.lblTotal1.ForeColor = System.Drawing.Color.Black
        Me.lblTotal1.Name = "lblTotal1"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Name = "Label11"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkGray
        Me.Panel3.Controls.Add(Me.lblTarjeta)
        Me.Panel3.Controls.Add(Me.lblcaja)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label10)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'lblTarjeta
        '
        Me.lblTarjeta.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblTarjeta, "lblTarjeta")
        Me.lblTarjeta.ForeColor = System.Drawing.Color.Black
        Me.lblTarjeta.Name = "lblTarjeta"
        '
        'lblcaja
        '
        Me.lblcaja.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblcaja, "lblcaja")
        Me.lblcaja.ForeColor = System.Drawing.Color.Black
        Me.lblcaja.Name = "lblcaja"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Name = "Label12"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Name = "Label10"
        '
        'lblTotal3
        '
        Me.lblTotal3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblTotal3, "lblTotal3")
        Me.lblTotal3.ForeColor = System.Drawing.Color.Black
        Me.lblTotal3.Name = "lblTotal3"
        '
        'lblTotal2
        '
        Me.lblTotal2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblTotal2, "lblTotal2")
        Me.lblTotal2.ForeColor = System.Drawing.Color.Black
        Me.lblTotal2.Name = "lblTotal2"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Name = "Label7"
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.fr_SeparacionH1, "fr_SeparacionH1")
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        '
        'lblTitulo
        '
        resources.ApplyResources(Me.lblTitulo, "lblTitulo")
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.Name = "lblTitulo"
        '
        'Bandera
        '
        resources.ApplyResources(Me.Bandera, "Bandera")
        Me.Bandera.Name = "Bandera"
        Me.Bandera.TabStop = False
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(152, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.lblDll)
        Me.fr_botones.Controls.Add(Me.BotonAyuda1)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        resources.ApplyResources(Me.fr_botones, "fr_botones")
        Me.fr_botones.Name = "fr_botones"
        '
        'BotonAyuda1
        '
        resources.ApplyResources(Me.BotonAyuda1, "BotonAyuda1")
        Me.BotonAyuda1.Name = "BotonAyuda1"
        Me.BotonAyuda1.WebAyuda = "/Content/Ayuda/Ayuda.html#Mod_Cobros"
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(164, Byte), Integer), CType(CType(168, Byte), Integer))
        resources.ApplyResources(Me.cmd_Salir, "cmd_Salir")
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.ImagenTitulo, "ImagenTitulo")
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Frame4.Controls.Add(Me.lbIdiomas)
        Me.Frame4.Controls.Add(Me.fr_Zoom4)
        Me.Frame4.Controls.Add(Me.fr_Zoom3)
        Me.Frame4.Controls.Add(Me.fr_Zoom2)
        Me.Frame4.Controls.Add(Me.fr_Zoom1)
        resources.ApplyResources(Me.Frame4, "Frame4")
        Me.Frame4.Name = "Frame4"
        '
        'lbIdiomas
        '
        Me.lbIdiomas.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.lbIdiomas, "lbIdiomas")
        Me.lbIdiomas.FormattingEnabled = True
        Me.lbIdiomas.Items.AddRange(New Object() {resources.GetString("lbIdiomas.Items"), resources.GetString("lbIdiomas.Items1"), resources.GetString("lbIdiomas.Items2"), resources.GetString("lbIdiomas.Items3"), resources.GetString("lbIdiomas.Items4"), resources.GetString("lbIdiomas.Items5"), resources.GetString("lbIdiomas.Items6")})
        Me.lbIdiomas.Name = "lbIdiomas"
        '
        'fr_Zoom4
        '
        Me.fr_Zoom4.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.fr_Zoom4, "fr_Zoom4")
        Me.fr_Zoom4.Name = "fr_Zoom4"
        Me.fr_Zoom4.UseVisualStyleBackColor = True
        '
        'fr_Zoom3
        '
        Me.fr_Zoom3.BackColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.fr_Zoom3, "fr_Zoom3")
        Me.fr_Zoom3.Name = "fr_Zoom3"
        Me.fr_Zoom3.UseVisualStyleBackColor = True
        '
        'fr_Zoom2
        '
        Me.fr_Zoom2.BackColor = System.Drawing.Color.DarkGray
        Me.fr_Zoom2.FlatAppearance.BorderColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.fr_Zoom2, "fr_Zoom2")
        Me.fr_Zoom2.Name = "fr_Zoom2"
        Me.fr_Zoom2.UseVisualStyleBackColor = True
        '
        'fr_Zoom1
        '
        Me.fr_Zoom1.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.fr_Zoom1, "fr_Zoom1")
        Me.fr_Zoom1.Name = "fr_Zoom1"
        Me.fr_Zoom1.UseVisualStyleBackColor = True
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.LocucionVoz1)
        Me.fr_cabecera.Controls.Add(Me.Frame4)
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.fr_botones)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Controls.Add(Me.frHijo)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom2)
        Me.fr_cabecera.Controls.Add(Me.lblInfo_bandera)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom1)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom4)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom3)
        resources.ApplyResources(Me.fr_cabecera, "fr_cabecera")
        Me.fr_cabecera.Name = "fr_cabecera"
        '
        'LocucionVoz1
        '
        Me.LocucionVoz1.AudiosBotonAyuda = ""
        Me.LocucionVoz1.AudiosNomPrograma = "EntradasSalidas"
        Me.LocucionVoz1.AudiosTipoProgramaAyuda = ""
        Me.LocucionVoz1.CambiarTextoBoton = ""
        Me.LocucionVoz1.IdAudio = "rt_licas"
        resources.ApplyResources(Me.LocucionVoz1, "LocucionVoz1")
        Me.LocucionVoz1.Name = "LocucionVoz1"
        '
        'lblDll
        '
        resources.ApplyResources(Me.lblDll, "lblDll")
        Me.lblDll.Name = "lblDll"
        '
        'frm_Retiradas
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.fr_cabecera)
        Me.Name = "frm_Retiradas"
        Me.frHijo.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fr_botones.ResumeLayout(False)
        Me.fr_botones.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
