''' <summary>
''' Declared by the forms' fields only; the log itself is written by Module1.Registra_seguridad.
''' </summary>
Public Class claseRegistraSeguridad
End Class
