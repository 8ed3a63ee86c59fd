''' <summary>
''' Gives a form the size the program uses for its windows (Module1.mWidht x mHeight).
''' </summary>
Public Class claseResizeForm

    Public Sub ResizeForm(ByVal frmForma As Form, ByVal intWidht As Integer, ByVal intHeight As Integer)
        frmForma.Size = New Size(intWidht, intHeight)
    End Sub

End Class
