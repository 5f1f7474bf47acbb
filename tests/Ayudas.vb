' Helpers for the tests: a database made from the schema in Retiradas.sql, the form opened as the
' start opens it, and events raised on the form's controls as Windows Forms raises them.

Module Ayudas
    Public Ruta As String

    ''' <summary>A new empty database with the tables of Retiradas.sql, and the connection the form gets.</summary>
    Function NuevaBase() As OleDbConnection
        Ruta = IO.Path.GetTempFileName()
        Dim tablas = IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Retiradas.sql"))
        For Each linea In tablas
            If linea.StartsWith("CREATE") Then Ejecutar(linea)
        Next
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Ruta)
        cn.Open()
        Return cn
    End Function

    ''' <summary>Runs one statement on the test database, with @p0, @p1... taking the values.</summary>
    Function Ejecutar(ByVal sql As String, ParamArray valores() As Object) As Object
        Using cn As New SqliteConnection("Data Source=" & Ruta)
            cn.Open()
            Dim cmd As New SqliteCommand(sql, cn)
            For i = 0 To valores.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, valores(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Function Hoy() As String
        Return Date.Now.ToString("yyyy-MM-dd")
    End Function

    Function HoyNumero() As Integer
        Return CInt(Date.Now.ToString("yyyyMMdd"))
    End Function

    Function Abrir(ByVal cn As OleDbConnection, Optional ByVal idioma As String = "Castellano") As frm_Retiradas
        Return New frm_Retiradas(cn, "", "", New Redimensionar(cn, "", ""), idioma)
    End Function

    ''' <summary>The form as the start leaves it after Load, without showing it.</summary>
    Function Cargada(ByVal cn As OleDbConnection) As frm_Retiradas
        Dim f = Abrir(cn)
        Lanzar(f, "Load")
        Return f
    End Function

    ''' <summary>Raises an event through the control's own OnXxx method, so the form's Handles clauses run.</summary>
    Sub Lanzar(ByVal objeto As Object, ByVal evento As String, Optional ByVal e As EventArgs = Nothing)
        objeto.GetType().GetMethod("On" & evento, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(objeto, {If(e, EventArgs.Empty)})
    End Sub

    Function Ctl(ByVal f As Form, ByVal nombre As String) As Control
        Return f.Controls.Find(nombre, True)(0)
    End Function

    Function Campo(ByVal f As frm_Retiradas, ByVal nombre As String) As Object
        Return GetType(frm_Retiradas).GetField(nombre, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
    End Function

    Sub PonerCampo(ByVal f As frm_Retiradas, ByVal nombre As String, ByVal valor As Object)
        GetType(frm_Retiradas).GetField(nombre, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, valor)
    End Sub

    ''' <summary>The control's own Visible setting, whatever its parents show.</summary>
    Function Visible(ByVal c As Control) As Boolean
        Dim padre = c.Parent
        c.Parent = Nothing
        Visible = c.Visible
        c.Parent = padre
    End Function

    ''' <summary>Runs the action and closes every window it opens; gives the type names of those windows.</summary>
    Function Cerrando(ByVal accion As Action, ByVal principal As Form) As List(Of String)
        Dim vistas As New List(Of String)
        Dim reloj As New Timer With {.Interval = 200}
        AddHandler reloj.Tick, Sub()
                                   For Each o In Application.OpenForms.Cast(Of Form).ToList()
                                       If o IsNot principal AndAlso Not TypeOf o Is frm_Retiradas Then vistas.Add(o.GetType().Name) : o.Close()
                                   Next
                               End Sub
        reloj.Start()
        Try
            accion()
        Finally
            reloj.Stop()
        End Try
        Return vistas
    End Function

    Sub Igual(ByVal esperado As Object, ByVal real As Object, ByVal que As String)
        If Not Object.Equals(esperado, real) Then Throw New Exception(que & ": expected " & CStr(esperado) & ", got " & CStr(real))
    End Sub
End Module
