' Strongly typed access to resrecursos.resx, the project's own resource strings.
Namespace My.Resources
    Friend Class resrecursos
        Private Shared ReadOnly recursos As New Global.System.Resources.ResourceManager("Retiradas.resrecursos", GetType(resrecursos).Assembly)

        Private Shared Function Texto(ByVal nombre As String) As String
            Return recursos.GetString(nombre, Global.System.Globalization.CultureInfo.InvariantCulture)
        End Function

        Friend Shared ReadOnly Property Proveedor_Cadena As String
            Get
                Return Texto("Proveedor_Cadena")
            End Get
        End Property
        Friend Shared ReadOnly Property conexion_ayuda As String
            Get
                Return Texto("conexion_ayuda")
            End Get
        End Property
        Friend Shared ReadOnly Property ConsultaIDAplicacion As String
            Get
                Return Texto("ConsultaIDAplicacion")
            End Get
        End Property
        Friend Shared ReadOnly Property SerialDD As String
            Get
                Return Texto("SerialDD")
            End Get
        End Property
        Friend Shared ReadOnly Property SerialCPU As String
            Get
                Return Texto("SerialCPU")
            End Get
        End Property
        Friend Shared ReadOnly Property punto As String
            Get
                Return Texto("punto")
            End Get
        End Property
        Friend Shared ReadOnly Property base As String
            Get
                Return Texto("base")
            End Get
        End Property
        Friend Shared ReadOnly Property Proveedor_Sql As String
            Get
                Return Texto("Proveedor_Sql")
            End Get
        End Property
        Friend Shared ReadOnly Property Proveedor_sqlodbc As String
            Get
                Return Texto("Proveedor_sqlodbc")
            End Get
        End Property
    End Class
End Namespace
