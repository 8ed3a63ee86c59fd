''' <summary>
''' Opens the manual modManualSis, kept under modPathMan on the documentation site (mstrUrl). A
''' failure is left to the caller, which ignores it.
''' </summary>
Public Class claseManualUsuario

    Public Sub Proc_ManualUsuario()
        Process.Start(mstrUrl & modPathMan & modManualSis)
    End Sub

End Class
