Imports System.Data.SqlClient
''' <summary>
''' Borrar años anteriores: lists this licence's payroll databases (BDNom_licence_year) and drops
''' the chosen one after confirmation. Only years earlier than the year in operation are dropped.
''' </summary>
Public Class frmEys_BorrarAnosAnteriores
    ''' <summary>
    ''' Used only by btnBorrar_Click for the DROP; Consultar_Anos opens its own connection because
    ''' it is Shared.
    ''' </summary>
    Dim cnnMaster As New SqlConnection
    Dim cmdDatos As New SqlCommand
    Dim strcnnMaster As String
    Dim strPrefijo As String
    Dim strAno As String
    ''' <summary>
    ''' Holds the DialogResult of the confirmation box.
    ''' </summary>
    Dim Respuesta

    Private Sub frmEys_BorrarAnosAnteriores_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Connects to master rather than to a payroll database, so the connection is not using the
        ' database it drops.
        strcnnMaster = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=master;POOLING=FALSE"
        ' Example: a licence key of 2 characters gives a 9-character prefix, since BDNom_ adds 6
        ' and the trailing underscore adds 1.
        strPrefijo = "BDNom_" & modClaveLicencia & "_"
        ' Shows the year in operation; only years below it may be dropped.
        lblAno.Text = modAno
        Consultar_Anos(lstAnos, strcnnMaster, strPrefijo)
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

    ''' <summary>
    ''' Lists in lst the years of this licence's payroll databases (strPrefijo & year) on the server.
    ''' </summary>
    Friend Shared Sub Consultar_Anos(ByVal lst As ListBox, ByVal strcnnMaster As String, ByVal strPrefijo As String)
        ' The list is cleared first, so a failed query leaves it empty rather than stale.
        lst.Items.Clear()
        Dim cnnMaster As New SqlConnection(strcnnMaster)
        Dim cmdDatos As New SqlCommand("SELECT name FROM sys.databases WHERE name LIKE @Nombre ORDER BY name", cnnMaster)
        Try
            cnnMaster.Open()
            ' LIKE prefix% keeps only this licence's databases. ORDER BY name then lists years of
            ' equal width in ascending order.
            cmdDatos.Parameters.AddWithValue("@Nombre", strPrefijo & "%")
            Dim darDatos As SqlDataReader = cmdDatos.ExecuteReader
            Do While darDatos.Read
                ' Mid from Len(prefix)+1 keeps only the year: with a 9-character prefix, a
                ' 13-character name yields its last 4 characters.
                lst.Items.Add(Mid(darDatos.GetString(0), Len(strPrefijo) + 1))
            Loop
            darDatos.Close()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnMaster.Close()
        End Try
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        If lstAnos.SelectedIndex < 0 Then
            Beep()
            ErrorProv.SetError(lstAnos, "Seleccione un año")
            Exit Sub
        End If
        strAno = lstAnos.SelectedItem.ToString
        'Nunca el año en operación
        If Val(strAno) >= Val(modAno) Then
            Beep()
            ErrorProv.SetError(lstAnos, "Sólo se borran años anteriores al año en operación")
            Exit Sub
        End If
        ErrorProv.SetError(lstAnos, "")
        Respuesta = MessageBox.Show("Desea borrar la base de datos del año " & strAno & "?", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        ' Any answer but Yes leaves the database untouched.
        If Respuesta <> DialogResult.Yes Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        Try
            cnnMaster.ConnectionString = strcnnMaster
            cnnMaster.Open()
            ' The name is concatenated from the prefix and the year taken from the list, because
            ' DROP DATABASE takes its name as an identifier, not as a parameter.
            cmdDatos = New SqlCommand("DROP DATABASE " & strPrefijo & strAno, cnnMaster)
            cmdDatos.ExecuteNonQuery()

            'Registra seguridad
            strTipo = "B"
            ' This activity text is logged by Registra_seguridad only if the DROP did not throw.
            strActividad = "Baja: Año " & strAno & " " & strPrefijo & strAno
            Registra_seguridad()
            Beep()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnMaster.Close()
        End Try
        ' The list is reloaded after success or failure, so it shows the databases that remain.
        Consultar_Anos(lstAnos, strcnnMaster, strPrefijo)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub
End Class
