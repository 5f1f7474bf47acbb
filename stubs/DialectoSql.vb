' Part of the Utilidades stand-in: the form's SQL is written for SQL Server and Access, and the
' stand-in runs it on SQLite. This turns TOP n into LIMIT n and IsNull into IFNULL, drops the dbo.
' owner and quotes DATEADD's unit, and gives SQLite the DATEADD and FC_HORA functions that the SQL calls.

Namespace Utilidades
    Public Module DialectoSql
        Private registrado As Boolean

        Public Sub Registrar()
            If registrado Then Return
            SqliteFunction.RegisterFunction(GetType(FuncionDateAdd))
            SqliteFunction.RegisterFunction(GetType(FuncionHora))
            registrado = True
        End Sub

        Public Function Traducir(ByVal sql As String) As String
            sql = Regex.Replace(sql, "\bdbo\.", "", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "\bIsNull\s*\(", "IFNULL(", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "\bDATEADD\s*\(\s*(\w+)\s*,", "DATEADD('$1',", RegexOptions.IgnoreCase)
            Dim m = Regex.Match(sql, "\bSELECT\s+TOP\s+(\d+)\s+", RegexOptions.IgnoreCase)
            While m.Success
                ' LIMIT goes where the SELECT that holds TOP ends: its closing bracket or the end.
                Dim nivel = 0, fin = sql.Length
                For i = m.Index + m.Length To sql.Length - 1
                    If sql(i) = "("c Then nivel += 1
                    If sql(i) = ")"c Then
                        If nivel = 0 Then fin = i : Exit For
                        nivel -= 1
                    End If
                Next
                Dim cuerpo = sql.Substring(m.Index + m.Length, fin - m.Index - m.Length).TrimEnd(" "c, ";"c)
                sql = sql.Substring(0, m.Index) & "SELECT " & cuerpo & " LIMIT " & m.Groups(1).Value & sql.Substring(fin)
                m = Regex.Match(sql, "\bSELECT\s+TOP\s+(\d+)\s+", RegexOptions.IgnoreCase)
            End While
            Return sql
        End Function

        Friend Function Hora(ByVal valor As Object) As TimeSpan
            If TypeOf valor Is DateTime Then Return CDate(valor).TimeOfDay
            Dim texto = CStr(valor)
            Dim d As DateTime
            If DateTime.TryParse(texto, d) Then Return d.TimeOfDay
            Return TimeSpan.Parse(texto)
        End Function
    End Module

    ''' <summary>FC_HORA(hora): the time of day as hh:mm:ss text.</summary>
    <SqliteFunction(Name:="FC_HORA", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class FuncionHora
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return DBNull.Value
            Return Hora(args(0)).ToString("hh\:mm\:ss")
        End Function
    End Class

    ''' <summary>DATEADD(unidad, n, hora) on hh:mm:ss text, for the units mi, hh and ss.</summary>
    <SqliteFunction(Name:="DATEADD", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Public Class FuncionDateAdd
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(2) Is Nothing OrElse IsDBNull(args(2)) Then Return DBNull.Value
            Dim n = CDbl(args(1))
            Dim paso As TimeSpan
            Select Case LCase(CStr(args(0)))
                Case "mi", "n", "minute" : paso = TimeSpan.FromMinutes(n)
                Case "hh", "hour" : paso = TimeSpan.FromHours(n)
                Case Else : paso = TimeSpan.FromSeconds(n)
            End Select
            Return Hora(args(2)).Add(paso).ToString("hh\:mm\:ss")
        End Function
    End Class
End Namespace
