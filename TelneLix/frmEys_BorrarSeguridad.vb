Imports System.Data.SqlClient

''' <summary>
''' Deletes this system's security log rows of a date range once the user confirms, then logs the
''' deletion. Consultar lists the rows of the range first.
''' </summary>
Public Class frmEys_BorrarSeguridad
    Inherits frmEys_ConsultaSeguridad

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        Dim cnnBDSEG As SqlConnection = New SqlConnection(modstrCnnBDSEG)
        Dim cmdSeg As SqlCommand
        Dim intBorrados As Integer
        If MessageBox.Show("¿Borrar la bitácora de seguridad " & strRango() & "?", "Borrar seguridad", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            Exit Sub
        End If
        Try
            cnnBDSEG.Open()
            cmdSeg = New SqlCommand("DELETE FROM SegSeguridad " & strRangoSeg, cnnBDSEG)
            cmdSeg.Parameters.AddWithValue("@p0", modSistema)
            cmdSeg.Parameters.AddWithValue("@p1", strFecIni())
            cmdSeg.Parameters.AddWithValue("@p2", strFecFin())
            intBorrados = cmdSeg.ExecuteNonQuery()
            cnnBDSEG.Close()
            strTipo = "B"
            strActividad = "Baja: Seguridad " & strRango() & ", " & intBorrados & " registros"
            Registra_seguridad()
            Consultar()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDSEG.Close()
        End Try
    End Sub

End Class
