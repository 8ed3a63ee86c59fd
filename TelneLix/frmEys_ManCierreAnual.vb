Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
''' <summary>
''' Cierre anual: creates the next year's payroll database from the shipped schema (BD\BDNom.sql
''' beside the program), copies every table of the schema but NomEys from the year in operation,
''' moves this system's year in the BDSeg year vector and sets mCieAnu = 1 so the menu ends the
''' program.
''' </summary>
Public Class frmEys_ManCierreAnual
    ''' <summary>
    ''' This connection is shared by Ejecuta, for master and for the new database, and by
    ''' Copia_tabla. Each use sets the connection string, opens the connection and closes it again.
    ''' </summary>
    Dim cnnBDNue As New SqlConnection
    Dim cnnBDSEG As New SqlConnection
    Dim cmdDatos As New SqlCommand
    Dim strDatos As String
    ''' <summary>
    ''' This key names the SegAnos row that holds the year vector. The menu reads the same row when
    ''' it starts.
    ''' </summary>
    Dim strClaveAnos As String = "0001"
    Dim strAnoNue As String
    Dim strBDNue As String
    Dim strcnnBDNue As String
    Dim strEsquema As String
    Dim intI As Integer
    ''' <summary>
    ''' Declared without a type, so it is an Object that holds the DialogResult of the confirmation.
    ''' </summary>
    Dim Respuesta

    Private Sub frmEys_ManCierreAnual_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Val reads modAno as a number, and the new year is that number plus one, written as plain
        ' digits.
        strAnoNue = CStr(Val(modAno) + 1)
        ' The name uses the same pattern the menu uses to build modstrBDNom. Once the vector holds
        ' the new year, the next start opens this database.
        strBDNue = "BDNom_" & modClaveLicencia & "_" & strAnoNue
        strcnnBDNue = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBDNue & ";POOLING=FALSE"
        lblAnoAct.Text = modAno
        lblAnoNue.Text = strAnoNue
        Dim claResizeForm As New claseResizeForm
        claResizeForm.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()
        Dim claLogoSierra As New claseLogoSierra
        claLogoSierra.clase_ExhibeLogo()
        Try
            PicLogo.Image = claLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogoSierra.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnProcesar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcesar.Click
        Respuesta = MessageBox.Show("Desea cerrar el año " & modAno & " y abrir el año " & strAnoNue & "?" & Chr(13) & _
            "Al terminar, el programa se cerrará.", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        ' Any answer other than Yes returns without touching either database.
        If Respuesta <> DialogResult.Yes Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Proceso_grabar()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub

    Private Sub Proceso_grabar()
        Try
            'Esquema de la base de datos de nómina, instalado con el programa
            strEsquema = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BD", "BDNom.sql"))

            'Crea la base de datos del año nuevo y sus tablas
            Ejecuta("Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=master;POOLING=FALSE", "CREATE DATABASE " & strBDNue)
            ' GO is a batch separator for client tools, not a T-SQL statement. The script is
            ' therefore split on lines that contain only GO, and each non-empty batch runs on its
            ' own against the new database.
            For Each strLote As String In Regex.Split(strEsquema, "^\s*GO\s*$", RegexOptions.Multiline)
                If strLote.Trim <> "" Then Ejecuta(strcnnBDNue, strLote)
            Next

            'Traspasa los catálogos, sin las entradas y salidas del año
            For Each mat As Match In Regex.Matches(strEsquema, "^\s*CREATE\s+TABLE\s+(\w+)", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                ' The tables to copy come from the script's CREATE TABLE lines, and the name check
                ' ignores case. As a result, only NomEys starts empty in the new year.
                If mat.Groups(1).Value.ToUpper <> "NOMEYS" Then Copia_tabla(mat.Groups(1).Value)
            Next

            ' The year vector is updated only after every table has been copied. If anything fails
            ' before this point, the menu still opens the old year.
            Actualiza_VectorAnos()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On failure there is no security record and mCieAnu stays unchanged. A database that
            ' was already created or partly filled is left as it is.
            Exit Sub
        End Try

        'Registra seguridad
        strTipo = "A"
        strActividad = "Alta: Cierre anual " & modAno & ", año " & strAnoNue & " " & strBDNue
        Registra_seguridad()
        Beep()
        MessageBox.Show("Cierre anual terminado." & Chr(13) & "Año en operación: " & strAnoNue, "Cierre anual", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' This flag tells the menu to end the program once this form has closed.
        mCieAnu = 1
        Me.Close()
    End Sub

    ''' <summary>
    ''' There is no Catch here. The Finally block closes the connection, and the error then reaches
    ''' the handler in Proceso_grabar.
    ''' </summary>
    Private Sub Ejecuta(ByVal strCnn As String, ByVal strSql As String)
        Try
            cnnBDNue.ConnectionString = strCnn
            cnnBDNue.Open()
            cmdDatos = New SqlCommand(strSql, cnnBDNue)
            cmdDatos.ExecuteNonQuery()
        Finally
            cmdDatos.Dispose()
            cnnBDNue.Close()
        End Try
    End Sub

    Private Sub Copia_tabla(ByVal strTabla As String)
        'Lee los registros del año en operación
        Dim datTab As New DataTable
        ' The column order of SELECT * sets both the INSERT column list and the parameter
        ' numbering below.
        Dim dapTab As New SqlDataAdapter("SELECT * FROM " & strTabla, modstrcnnBDNom)
        dapTab.Fill(datTab)
        dapTab.Dispose()
        ' When the source table is empty, the table is skipped, so any rows the schema script
        ' inserted stay in place.
        If datTab.Rows.Count = 0 Then Exit Sub

        Dim strCol As String = ""
        Dim strPar As String = ""
        For intI = 0 To datTab.Columns.Count - 1
            If intI > 0 Then
                strCol = strCol & ", "
                strPar = strPar & ", "
            End If
            strCol = strCol & datTab.Columns(intI).ColumnName
            ' For example, three columns Cve, Nom and Edo give "Cve, Nom, Edo" and "@p0, @p1,
            ' @p2".
            strPar = strPar & "@p" & intI
        Next
        strDatos = "INSERT INTO " & strTabla & " (" & strCol & ") VALUES (" & strPar & ")"

        'Graba los registros en el año nuevo
        Try
            cnnBDNue.ConnectionString = strcnnBDNue
            cnnBDNue.Open()
            'Los registros del año en operación reemplazan los que el esquema ya trae (parámetros)
            cmdDatos = New SqlCommand("DELETE FROM " & strTabla, cnnBDNue)
            cmdDatos.ExecuteNonQuery()
            For Each dr As DataRow In datTab.Rows
                ' A new command is made for each row so that the parameters of earlier rows do not
                ' pile up.
                cmdDatos = New SqlCommand(strDatos, cnnBDNue)
                For intI = 0 To datTab.Columns.Count - 1
                    Dim par As SqlParameter = cmdDatos.Parameters.AddWithValue("@p" & intI, dr(intI))
                    ' The type is taken from the column and not from the value. Without it, a
                    ' DBNull value would be sent as nvarchar, which SQL Server rejects for an
                    ' image column.
                    If datTab.Columns(intI).DataType Is GetType(Byte()) Then par.SqlDbType = SqlDbType.Image
                Next
                cmdDatos.ExecuteNonQuery()
                cmdDatos.Dispose()
            Next
        Finally
            cnnBDNue.Close()
        End Try
    End Sub

    Private Sub Actualiza_VectorAnos()
        'Cada sistema ocupa 4 caracteres del vector de años
        Dim strVector As String
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            cmdDatos = New SqlCommand("SELECT SegAnos_VectorAnos FROM SegAnos WHERE SegAnos_Clave = @Clave", cnnBDSEG)
            cmdDatos.Parameters.AddWithValue("@Clave", strClaveAnos)
            ' A null result becomes "". PadRight then gives at least 4*modSistema characters, so
            ' the Mid assignment below always has room. For example, modSistema 3 pads the vector
            ' to 12 characters.
            strVector = CStr(cmdDatos.ExecuteScalar() & "").PadRight(4 * modSistema)
            ' The Mid statement overwrites characters in place and keeps the length. Only this
            ' system's 4 characters change; for modSistema 3 those are characters 9 to 12.
            Mid(strVector, (4 * (modSistema - 1)) + 1, 4) = strAnoNue
            cmdDatos = New SqlCommand("UPDATE SegAnos SET SegAnos_VectorAnos = @Vector WHERE SegAnos_Clave = @Clave", cnnBDSEG)
            cmdDatos.Parameters.AddWithValue("@Vector", strVector)
            cmdDatos.Parameters.AddWithValue("@Clave", strClaveAnos)
            cmdDatos.ExecuteNonQuery()
        Finally
            cmdDatos.Dispose()
            cnnBDSEG.Close()
        End Try
    End Sub
End Class
