Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Starts the SQL Server stand-in (stubs/SqlServer) on a free port with a fresh data folder, creates
''' BDSeg and the year's payroll database from the shipped schema, and sets Module1's connection
''' strings as the menu's Load builds them. Reset gives each test empty databases.
''' </summary>
Public Class SqlStandIn
    Implements IDisposable

    Public Const Licencia As String = "0001"
    Private ReadOnly proServer As Process
    Private ReadOnly strData As String

    Public Sub New()
        Dim strRoot As String = Raiz()
        strData = Path.Combine(Path.GetTempPath(), "telnelix-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strData)
        Dim lis As New TcpListener(IPAddress.Loopback, 0)
        lis.Start()
        Dim intPort As Integer = CType(lis.LocalEndpoint, IPEndPoint).Port
        lis.Stop()
        Dim info As New ProcessStartInfo("dotnet", """" & Path.Combine(strRoot, "stubs", "SqlServer", "bin", "Debug", "net10.0", "SqlServerStandIn.dll") & """ --port " & intPort & " --data """ & strData & """")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        proServer = Process.Start(info)
        Do
            Dim strLinea As String = proServer.StandardOutput.ReadLine()
            If strLinea Is Nothing Then Throw New InvalidOperationException("SQL stand-in did not start")
            If strLinea.Contains("listening") Then Exit Do
        Loop
        modSvrSql = "127.0.0.1," & intPort
        modPswSql = "sa"
        modClaveLicencia = Licencia
        modAno = CStr(Today.Year)
        modstrBDSEG = "BDSeg"
        modstrCnnBDSEG = Cadena(modstrBDSEG)
        modstrBDNom = "BDNom_" & modClaveLicencia & "_" & modAno
        modstrcnnBDNom = Cadena(modstrBDNom)
        Reset()
    End Sub

    Public Shared Function Raiz() As String
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until File.Exists(Path.Combine(dir.FullName, "TelneLix.sln"))
            dir = dir.Parent
        Loop
        Return dir.FullName
    End Function

    Public Shared Function Cadena(ByVal strCatalogo As String) As String
        Return "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strCatalogo & ";POOLING=FALSE"
    End Function

    ''' <summary>Drops and recreates both databases with the shipped schema.</summary>
    Public Sub Reset()
        For Each strBD As String In {modstrBDSEG, modstrBDNom}
            Dim strEsquema As String = If(strBD = modstrBDSEG, "BDSeg.sql", "BDNom.sql")
            Crear(strBD, Path.Combine(Raiz(), "TelneLix", "BD", strEsquema))
        Next
    End Sub

    Public Shared Sub Crear(ByVal strBD As String, ByVal strEsquema As String)
        Try
            Exec(Cadena("master"), "DROP DATABASE " & strBD)
        Catch exc As SqlException
        End Try
        Exec(Cadena("master"), "CREATE DATABASE " & strBD)
        For Each strLote As String In Text.RegularExpressions.Regex.Split(File.ReadAllText(strEsquema), "^\s*GO\s*$", Text.RegularExpressions.RegexOptions.Multiline)
            If strLote.Trim <> "" Then Exec(Cadena(strBD), strLote)
        Next
    End Sub

    ''' <summary>Runs accion with strCnn naming a catalog the server lacks, as when the database can't be
    ''' reached (no retry of the login), then gives strCnn back its value.</summary>
    Public Shared Sub SinBD(ByRef strCnn As String, ByVal accion As Action)
        Dim strAnterior As String = strCnn
        strCnn = Cadena("BDFalta") & ";ConnectRetryCount=0"
        Try
            accion()
        Finally
            strCnn = strAnterior
        End Try
    End Sub

    ''' <summary>The supervisor 0005, password "clave", authorised for entries and exits (option 26).</summary>
    Public Shared Sub Supervisor()
        Exec(modstrCnnBDSEG, "INSERT INTO SegUsuarios (SegUsuarios_ClaveUsuario, SegUsuarios_Nombre, SegUsuarios_Password, SegUsuarios_Autorizaciones) VALUES ('0005', 'Supervisor', 'clave', '1')")
        Exec(modstrCnnBDSEG, "INSERT INTO SegOpciones VALUES (@p0, 'Supervisor', @p1)", "0005" & modSistema, New String("0"c, 25) & "1")
    End Sub

    ''' <summary>Runs a statement with @p0, @p1... parameters; returns the rows it touched.</summary>
    Public Shared Function Exec(ByVal strCnn As String, ByVal strSql As String, ParamArray valores() As Object) As Integer
        Using cnn As New SqlConnection(strCnn)
            cnn.Open()
            Using cmd As New SqlCommand(strSql, cnn)
                For i As Integer = 0 To valores.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, valores(i))
                Next
                Return cmd.ExecuteNonQuery()
            End Using
        End Using
    End Function

    ''' <summary>The rows of a query, as the program's adapters fill them.</summary>
    Public Shared Function Tabla(ByVal strCnn As String, ByVal strSql As String, ParamArray valores() As Object) As DataTable
        Using cnn As New SqlConnection(strCnn)
            Using dap As New SqlDataAdapter(strSql, cnn)
                For i As Integer = 0 To valores.Length - 1
                    dap.SelectCommand.Parameters.AddWithValue("@p" & i, valores(i))
                Next
                Dim dat As New DataTable
                dap.Fill(dat)
                Return dat
            End Using
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            proServer.Kill()
            proServer.WaitForExit()
        Catch
        End Try
        Try
            Directory.Delete(strData, True)
        Catch
        End Try
    End Sub
End Class

<CollectionDefinition("BD")>
Public Class BDCollection
    Implements ICollectionFixture(Of SqlStandIn)
End Class
