Imports System.Data.SqlClient

''' <summary>
''' Globals shared by every form of the program. The menu's Load fills them from the licence
''' files, the parameters and the login; the forms read them.
''' </summary>
Module Module1

    'Servidor, bases de datos y cadenas de conexión
    Public modSvrSql, modNomSvrSql, modPswSql, modPswSqlNew, modSa As String
    Public modstrBDSEG, modstrCnnBDSEG As String
    Public modstrBDNom, modstrcnnBDNom As String
    Public modstrBDCNR, modstrCnnBDCNR As String
    Public modstrBDOpe, modstrcnnBDOpe As String
    Public modstrBDCnt, modstrcnnBDCnt As String
    Public modstrBDCxp, modstrBDPdv As String
    Public modCnx As Integer
    Public modAccBD As String
    Public mTipCnx As String

    'Sistema, año y licencia
    Public modSistema As Integer = 1
    Public modAno, modMesOpe, modNomMes As String
    Public modDia As Integer
    Public modVectorAnos As String
    Public modClaveLicencia, modCodigo, modLicPc, modCnr As String
    ''' <summary>
    ''' VB array bounds are upper bounds, so modLicMacAdr(10) holds eleven entries, indices 0
    ''' through 10.
    ''' </summary>
    Public modLicMacAdr(10) As String
    Public modAutorizaciones, modAutorizacionesDemo As String
    Public modAutorizaLicencia As Boolean
    Public modNombreEmpresa As String
    Public mLicPc, mLicAutPc, mCod, mCve, mFecVal, mSta As String
    Public mExisteLicSs, mBolValUtiKeyDoc As Boolean
    Public mSvr, mPathUrl, mstrUrl, mstrPathSvrSqlSft As String
    Public mPswUsr, mPswDoc, mPswSft, mPswUti, mPswSql, mPswBd, mPswSrv, mPswLic As String
    Public mMet As Integer

    'Usuario y seguridad
    Public modClaveUsuario, modNombreUsuario As String
    Public modClaveUsuarioAcceso, modNombreUsuarioAcceso As String
    Public modOpciones As String
    Public modPassword, modAccesoAutorizado As Boolean
    Public mAut As Integer
    Public mCveAut As String
    Public mCerSes, mCieAnu As Integer
    ''' <summary>
    ''' Callers set strTipo and strActividad just before Registra_seguridad, which reads them but
    ''' never clears them; a later call that skips setting them logs the previous values again.
    ''' </summary>
    Public strTipo, strActividad As String

    'Parámetros de entradas y salidas
    Public modVecEys As String
    Public mdecMaxHrs As Decimal
    Public modNumLoc, modClaveLoc, modNombreLoc, modNomLoc, modUrl, modPathUrl As String
    Public modClaveIns, mEmp As String

    'Carpetas, imágenes y manuales
    Public modPathImag, modPathEmpleados, modPathLics, modPathMan, modManualSis As String
    Public modLogoChico, modLogoGrande, modLogoSolo, modLogoSierra, modSierraNet As String
    Public modPathVenta, modPathVenta2, modPathVentaStd, modPathVentaStd2 As String
    Public modPathVentaRes, modPathVentaRes2, mPathReloj As String
    ''' <summary>
    ''' mWidht and mHeight are the design size that forms pass to claseResizeForm.ResizeForm. On a
    ''' 1280x1024 working area, an 800x600 form gets min(1280/1024, 1280/800) = 1.25 across and
    ''' min(1024/768, 1024/600) ≈ 1.33 down.
    ''' </summary>
    Public mWidht As Integer = 1024
    Public mHeight As Integer = 768

    'Reportes
    Public modDataView As DataView
    Public modRep, modStaRep, mSelCatSat As Integer
    Public modTit, mTitulo, modFechas As String
    Public modRepPer, modNomRepPer As String

    ''' <summary>
    ''' Writes one row of the security log in BDSeg with the current strTipo and strActividad.
    ''' </summary>
    Public Sub Registra_seguridad()
        ' Each call opens its own connection from modstrCnnBDSEG, so logging does not depend on
        ' any connection a form holds.
        Dim cnnBDSEG As SqlConnection = New SqlConnection(modstrCnnBDSEG)
        Dim cmdSeg As SqlCommand
        Try
            cnnBDSEG.Open()
            cmdSeg = New SqlCommand("INSERT INTO SegSeguridad (SegSeguridad_Fecha, SegSeguridad_ClaveUsuario, " & _
                                    "SegSeguridad_Sistema, SegSeguridad_Tipo, SegSeguridad_Actividad) " & _
                                    "VALUES (@Fecha, @Usuario, @Sistema, @Tipo, @Actividad)", cnnBDSEG)
            ' The timestamp comes from this computer's clock, not the server's.
            cmdSeg.Parameters.AddWithValue("@Fecha", Now)
            ' Concatenating with "" turns a Nothing string into an empty one, so a row written
            ' before login stores an empty user key.
            cmdSeg.Parameters.AddWithValue("@Usuario", modClaveUsuario & "")
            cmdSeg.Parameters.AddWithValue("@Sistema", modSistema)
            cmdSeg.Parameters.AddWithValue("@Tipo", strTipo & "")
            cmdSeg.Parameters.AddWithValue("@Actividad", strActividad & "")
            cmdSeg.ExecuteNonQuery()
        Catch exp As Exception
            ' A failed write only shows the message; the caller is not told and carries on as if
            ' the row was logged.
            MessageBox.Show(exp.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Close sits in Finally so the connection is released on every path, including an Open
            ' that failed.
            cnnBDSEG.Close()
        End Try
    End Sub

End Module
