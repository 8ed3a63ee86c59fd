' Stands in for the maker's installer and updater DLLs, which can't be had: the service installer,
' the ss.dat installer, the licence key updater and the payroll database version check. They
' install and update nothing and grant nothing.

Namespace dllInstServSierra
    Public Class claInstServSierra
        Public Sub Instalar_ServicioSierra()
        End Sub
    End Class
End Namespace

Namespace dllActualizaSsDat
    Public Class claActSsDat
        Public Sub Instalar_SsDat()
        End Sub
    End Class
End Namespace

Namespace dllActualizaSsKey
    Public Class claActSsKey
        Public Sub AutSsKey(ByVal strKey As String, ByVal strAccBD As String, ByVal strClaveLicencia As String, ByVal strNomSvrSql As String)
        End Sub
    End Class
End Namespace

Namespace dllActualizaBDNom
    Public Class ClaActBDNom
        ''' <summary>True when the payroll database needs a newer program; nothing is checked here.</summary>
        Public Function AutVerNom(ByVal strCnnBDCnt As String, ByVal strCnnBDNom As String) As Boolean
            Return False
        End Function
    End Class
End Namespace
