''' <summary>
''' The computer's date format must be the day-first one (dd/mm/aaaa) the program is written for.
''' </summary>
Public Class claseValidarFormatoFecha

    Public bolAutorizaFecha As Boolean

    Public Sub ValidaFormatoFecha()
        bolAutorizaFecha = Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern.ToLower.StartsWith("d")
        If Not bolAutorizaFecha Then
            MessageBox.Show("El formato de fecha de su computadora debe ser dd/mm/aaaa.", "Formato de fecha", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

End Class
