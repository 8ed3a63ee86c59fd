''' <summary>
''' Scales a form and its controls from the screen the program was designed for (intWidht x intHeight,
''' Module1.mWidht x mHeight) to this screen's working area, so each form keeps its designed proportions.
''' </summary>
Public Class claseResizeForm

    Public Sub ResizeForm(ByVal frmForma As Form, ByVal intWidht As Integer, ByVal intHeight As Integer)
        Dim rctArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        frmForma.Scale(New SizeF(rctArea.Width / intWidht, rctArea.Height / intHeight))
    End Sub

End Class
