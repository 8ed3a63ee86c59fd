''' <summary>
''' Scales a form and its controls from the screen the program was designed for (intWidht x intHeight,
''' Module1.mWidht x mHeight) to this screen's working area, so each form keeps its designed proportions;
''' on each axis the factor is at most working area / the form's current size, so no form grows past it.
''' </summary>
Public Class claseResizeForm

    Public Sub ResizeForm(ByVal frmForma As Form, ByVal intWidht As Integer, ByVal intHeight As Integer)
        Dim rctArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        frmForma.Scale(New SizeF(Math.Min(rctArea.Width / intWidht, rctArea.Width / frmForma.Width),
                                 Math.Min(rctArea.Height / intHeight, rctArea.Height / frmForma.Height)))
    End Sub

End Class
