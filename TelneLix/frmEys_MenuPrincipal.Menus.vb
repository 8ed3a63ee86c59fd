' Handlers on the main form's menu each open a modal dialog between a wait cursor and a default
' cursor. Data passes to and from the dialogs through shared variables: modClaveLoc, modNombreLoc
' and modUrl come back from the location search, modRep and modStaRep are set before a report
' dialog opens, and mCieAnu is read after the annual-close dialog. The chosen location is saved to
' table NomPrm and shown in lblLoc. Verificar_Version makes sure table NomEys has NomEys_Loc, then
' calls Modifica_vwEys to rebuild view vwEys. Modifica_vwEys runs each statement through
' Actualiza_BDNom, which relies on strVersion being set beforehand and reports the result through
' bolError.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography

Partial Public Class frmEys_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The search dialog leaves its choice in modClaveLoc, modNombreLoc and modUrl. A non-empty key
    ''' is saved; the key, name and URL are then copied into modNumLoc, modNomLoc and modPathUrl
    ''' whether or not it was saved. So if modClaveLoc is empty after the dialog, modNumLoc becomes
    ''' empty and the label is cleared.
    ''' </summary>
    Private Sub ConsultarLocalizacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarLocalizacionesToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oLoc As New frmEys_ConsultaLoc
        oLoc.ShowDialog()
        If modClaveLoc <> "" Then 'Grabar valores de localización en tabla NomPrm
            ' Each value goes through PreparaStr before it is joined into the SQL text. Only the
            ' parameter row whose NomPrm_Cve is "0001" is updated, so the location is stored once
            ' for the whole installation rather than per user.
            strLoc = "UPDATE NomPrm SET NomPrm_Loc = " & PreparaStr(modClaveLoc) & " ,NomPrm_NomLoc = " & PreparaStr(modNombreLoc) & " ,NomPrm_Url = " & PreparaStr(modUrl) & " WHERE NomPrm_Cve = " & PreparaStr("0001")
            dapLoc.UpdateCommand = New SqlCommand(strLoc, cnnBDNom)
            ' The statement is copied into strDatos just before Actualiza_datosNom is called, so
            ' these two lines must stay in this order.
            strDatos = strLoc
            Actualiza_datosNom()
        End If
        modNumLoc = modClaveLoc
        modNomLoc = modNombreLoc
        modPathUrl = modUrl
        ' An empty key or "000" means no location, and the label is left blank. Otherwise key and
        ' name are joined by two spaces: modNumLoc "012" with modNomLoc "Centro" shows "012
        ' Centro".
        If modNumLoc = "" Or modNumLoc = "000" Then
            Me.lblLoc.Text = ""
        Else
            Me.lblLoc.Text = modNumLoc & "  " & modNomLoc
        End If
        Beep()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' The file name and folder are put into modManualSis and modPathMan before Proc_ManualUsuario
    ''' is called. Any exception it throws is swallowed, so the cursor is still restored.
    ''' </summary>
    Private Sub ManualDeactualizacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualDeactualizacionesToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        modManualSis = "Act_EntradasYsalidas.pdf"
        modPathMan = "/SierraDocumentacion/Sierra/Actualizaciones/Administracion/"
        Try
            claManUsu.Proc_ManualUsuario()
        Catch ex As Exception
        End Try
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub AcercaDeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcercaDeToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim p As New frmEys_AcercaDe
        p.ShowDialog()
        ' This is the only handler here that disposes its dialog after it closes; the others leave
        ' their forms to be collected.
        p.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Mid is 1-based, so this tests the third character of modVecEys. A "1" opens the fingerprint
    ''' form for point of sale; any other character, or a string shorter than three characters,
    ''' opens the plain one. The wait cursor is set only in the first branch.
    ''' </summary>
    Private Sub AltaAutomáticoDePuntoDeVentaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaAutomáticoDePuntoDeVentaToolStripMenuItem.Click
        If Mid(modVecEys, 3, 1) = "1" Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim oMod As New frmEys_RegistroHuellaPdv
            oMod.ShowDialog()
        Else
            Dim oMod As New frmEys_RegistroHuella
            oMod.ShowDialog()
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub AltaManualToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaManualToolStripMenuItem1.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_SalMan
        oMod.ShowDialog()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' This opens frmEys_RegistroHuellaPdv without the modVecEys check made by the
    ''' automatic-registration handler.
    ''' </summary>
    Private Sub AltaHuellaDigitalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaHuellaDigitalToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_RegistroHuellaPdv()
        oMod.ShowDialog()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ALtaEmpleadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ALtaEmpleadosToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_AltaEmpleados
        oMod.ShowDialog()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub AltaContraseñaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaContraseñaToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_AltPsw
        oMod.ShowDialog()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub AltaReportePersonalizadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaReportePersonalizadToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_AltaRepPer
        oMod.ShowDialog()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub AltaPuestosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaPuestosToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_AltaPuestos
        oMod.ShowDialog()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub AltaGruposToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaGruposToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_AltaGrupo
        oMod.ShowDialog()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub AltaCiudadesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaCiudadesToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_AltaCiudades
        oMod.ShowDialog()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' modStaRep is 1 only while this dialog is open and is reset to 0 when ShowDialog returns. The
    ''' department, position, group, city and Cardex report handlers below follow the same pattern.
    ''' </summary>
    Private Sub RepEmpleadosToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepEmpleadosToolStripMenuItem1.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_ConsultarEmps
        modStaRep = 1
        oMod.ShowDialog()
        modStaRep = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub RepReportesPersonalizadosToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepReportesPersonalizadosToolStripMenuItem1.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_ImpRepPer
        oMod.ShowDialog()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub RepPuestosToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepPuestosToolStripMenuItem1.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_ConsultarPuestos
        modStaRep = 1
        oMod.ShowDialog()
        modStaRep = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub RepDepartamentosToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepDepartamentosToolStripMenuItem1.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_ConsultarDeptos
        modStaRep = 1
        oMod.ShowDialog()
        modStaRep = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub RepGruposToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepGruposToolStripMenuItem1.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_ConsultarGrupos
        modStaRep = 1
        oMod.ShowDialog()
        modStaRep = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub RepCiudadesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepCiudadesToolStripMenuItem1.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_ConsultarCiudades
        modStaRep = 1
        oMod.ShowDialog()
        modStaRep = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' The Cardex, by-employee and by-date handlers open the same form and differ only in modRep
    ''' (11, 12 or 13). The value is set after the form is constructed but before ShowDialog, so the
    ''' constructor sees the previous value and only code that runs once the dialog is shown sees
    ''' the new one.
    ''' </summary>
    Private Sub RepCardexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepCardexToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_ConsultarCdx
        modRep = 11
        modStaRep = 1
        oMod.ShowDialog()
        modStaRep = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub RepPorEmpleadoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepPorEmpleadoToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_ConsultarCdx
        modRep = 12
        modStaRep = 1
        oMod.ShowDialog()
        modStaRep = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub RepPorFechaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepPorFechaToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_ConsultarCdx
        modRep = 13
        modStaRep = 1
        oMod.ShowDialog()
        modStaRep = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' modRep is set to 18, but modStaRep is not raised to 1 for this dialog. It is still reset to
    ''' 0 afterwards, which also clears any value left by an earlier handler.
    ''' </summary>
    Private Sub RepExportarNominaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepExportarNominaToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_ExportarNomina
        modRep = 18
        oMod.ShowDialog()
        modStaRep = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' The parameters dialog can change the current location. The label is rebuilt from modNumLoc
    ''' and modNomLoc with the same empty/"000" rule, and nothing is written to NomPrm here.
    ''' </summary>
    Private Sub ParámetrosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParámetrosToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_ManParametros
        oMod.ShowDialog()
        If modNumLoc = "" Or modNumLoc = "000" Then
            Me.lblLoc.Text = ""
        Else
            Me.lblLoc.Text = modNumLoc & "  " & modNomLoc
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ConsultarSeguridadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarSeguridadToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_ConsultaSeguridad
        oMod.ShowDialog()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub BorrarSeguridadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarSeguridadToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_BorrarSeguridad
        oMod.ShowDialog()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub AltaDepartamentssToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaDepartamentssToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_AltaDeptos
        oMod.ShowDialog()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub CierreAnualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CierreAnualToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_ManCierreAnual()
        ' Clear mCieAnu before the dialog. If it is 1 when the dialog closes, the program ends:
        ' the menu is hidden, the end dialog is shown, then the menu is closed.
        mCieAnu = 0
        oMod.ShowDialog()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If mCieAnu = 1 Then
            Me.Visible = False
            'Fin de la ejecución del programa
            frmfin.ShowDialog()
            Close()
        End If
    End Sub

    ''' <summary>
    ''' This opens frmEys_AltaHuellaDigital, a different form from the one opened by
    ''' AltaHuellaDigitalToolStripMenuItem.
    ''' </summary>
    Private Sub AltaHuellaDigitalToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaHuellaDigitalToolStripMenuItem1.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_AltaHuellaDigital()
        oMod.ShowDialog()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub BorrarAñosAnterioresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarAñosAnterioresToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oMod As New frmEys_BorrarAnosAnteriores()
        oMod.ShowDialog()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Every Finally block here and in Actualiza_BDNom closes and disposes cnnBDNom. That is why
    ''' each step sets ConnectionString from modstrcnnBDNom again and reopens the connection.
    ''' </summary>
    Private Sub Verificar_Version()
        Try
            'Conectando con la base de datos de Nómina.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' Only the column list of the filled table is used, to check for NomEys_Loc, although
            ' this query loads every row of NomEys.
            strNom = "SELECT * FROM NomEys "

            dapNom.SelectCommand = New SqlCommand(strNom, cnnBDNom)
            dasNom = New DataSet
            dapNom.Fill(dasNom, "tabEys")
            datNom = dasNom.Tables("tabEys")
            ' char(3) matches the three-character location keys such as "000". An error from ALTER
            ' is shown and the view is left as it is, since it cannot be rebuilt without the column.
            If Not datNom.Columns.Contains("NomEys_Loc") Then
                Try
                    strNom = "ALTER TABLE NomEys ADD NomEys_Loc char(3) "
                    cmdNom = New SqlCommand(strNom, cnnBDNom)
                    dapNom.InsertCommand = New SqlCommand(strNom, cnnBDNom)
                    cmdNom.ExecuteNonQuery()
                    Modifica_vwEys()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
            End If
        Catch ex As Exception
        Finally
            ' The outer Catch is empty, so a failed connection or read shows no message. This
            ' block still closes and disposes the connection and the data objects.
            dapNom.Dispose()
            dasNom.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        ' Runs on every call, whether or not the column already existed or the read above failed.
        Modifica_vwEys()
    End Sub
    Private Sub Modifica_vwEys()
        ' Each statement runs on its own connection. A failure sets bolError, so a DROP that fails
        ' because there is no view does not stop the CREATE; a CREATE that fails is shown.
        strVersion = "DROP VIEW vwEys"
        Actualiza_BDNom()
        ' aNom, aHor, aMin and aHrs are constants in the view, not columns of NomEys. The LEFT
        ' OUTER JOIN keeps entry rows whose NomEys_Pue has no match in NomPue, with aDpu NULL. The
        ' view selects NomEys_Loc, so it can only be created once that column exists.
        strVersion = "CREATE VIEW vwEys AS SELECT NomEys_Dia AS aDia, NomEys_Num AS aNum, '.' AS aNom, NomEys_Pue AS aPue, NomPue_Des AS aDpu, NomEys_Tip AS aTip, NomEys_Fec AS aFec, NomEys_Fen AS aFen, NomEys_Fsa AS aFsa, NomEys_Hen AS aHen, NomEys_Hsa AS aHsa, NomEys_Htr AS aHtr, 0 AS aHor, 0 AS aMin, 0.0000 AS aHrs, NomEys_HorExt AS aHorExt, NomEys_Loc AS aLoc FROM    NomEys LEFT OUTER JOIN NomPue ON NomEys.NomEys_Pue = NomPue.NomPue_Cve"
        Actualiza_BDNom()
        If bolError Then MessageBox.Show("No se pudo crear la vista vwEys.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ' Rows stored before the column existed get "000", which the label code treats as no
        ' location. This runs even when the CREATE failed, and its own result overwrites bolError.
        strVersion = "UPDATE NomEys SET NomEys_Loc = '000' WHERE NomEys_Loc IS NULL"
        Actualiza_BDNom()

    End Sub

    ''' <summary>
    ''' Runs the statement held in strVersion. bolError describes only the last statement run;
    ''' Modifica_vwEys reads it after the CREATE.
    ''' </summary>
    Private Sub Actualiza_BDNom()
        Try
            'Conectando con la base de datos.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdVersion = New SqlCommand(strVersion, cnnBDNom)
            dapVersion.InsertCommand = New SqlCommand(strVersion, cnnBDNom)
            cmdVersion.ExecuteNonQuery()
            ' bolError is cleared only after ExecuteNonQuery succeeds. Any exception from setting
            ' the connection string, opening, or executing sets it to True instead.
            bolError = False
        Catch ex As Exception
            bolError = True
        Finally
            dapVersion.Dispose()
            cmdVersion.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

    End Sub

#Region " Declaración de variables globales "

    ''' <summary>
    ''' VBFixedString(2) makes Visual Basic file functions such as FilePut and FileGet treat Linea
    ''' as exactly two characters. Ordinary assignments to the field are neither padded nor cut.
    ''' </summary>
    Structure CARPETA
        <VBFixedString(2)> Public Linea As String
    End Structure

#End Region
End Class
