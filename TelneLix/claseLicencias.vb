''' <summary>
''' The licence classes and records of the menu's gate (ss.dat, the SS*.key files, the PC licence,
''' the licence server, the authorised version). Their key formats are the maker's and are not
''' known here: they read nothing, install nothing and grant nothing, so the gate stays closed.
''' </summary>
Public Class claseValidaUtiKeyDoc
    Public Sub ValidarUtiKeyDoc()
    End Sub
End Class

Public Class claseLeerSSkey
    Public Sub LeerSSkey()
    End Sub
End Class

Public Class claseInstalaLicencia
    Public Sub Instala_licencia()
    End Sub
End Class

Public Class claseMacAdr
    Public Sub Licencia_MacAdr()
    End Sub
End Class

Public Class claseMacAdrVista
    Public Sub Licencia_MacAdrVista()
    End Sub
End Class

Public Class claseLeerLicMacAdr
    Public Sub Leer_LicenciaMac()
    End Sub
End Class

Public Class claseLicsServidor
End Class

Public Class claseLicenciamiento
    Public ClaveLicencia, NombreFiscal, Codigo As String
    Public Sistema As Integer
    Public bolAutorizaLicencia As Boolean

    Public Sub Autoriza_Licencia()
        bolAutorizaLicencia = False
    End Sub

    Public Sub Leer_servidor()
    End Sub
End Class

Public Class claseVersionAutorizada
    Public Sub Validar_VersionAut()
        modAccesoAutorizado = False
    End Sub
End Class

Public Class RegistroLicencia
End Class

Public Class LicenciaTemporal
End Class

Public Class RegistroServidor
End Class

Public Class RegistroTem
End Class

''' <summary>
''' The maker's decoder of the licence files: it decodes nothing.
''' </summary>
Public Class EncDecMD5
    Public Function DecryptPassword(ByVal strTexto As String) As Object
        Return ""
    End Function
End Class
