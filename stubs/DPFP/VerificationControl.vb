' Stand-in for the DigitalPersona verification control (DPFP.Gui.Verification), the reader's window
' on a form. A click stands for a touch of the reader: the finger is read from the file named by
' environment variable DPFP_FINGER (no variable or no file, no finger) and OnComplete is raised with
' its bytes; the control then turns green or red as the handler answered.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Namespace DPFP.Gui.Verification

    Public Class VerificationControl
        Inherits UserControl

        Public Event OnComplete(ByVal Control As Object, ByVal FeatureSet As Global.DPFP.FeatureSet, ByRef EventHandlerStatus As Global.DPFP.Gui.EventHandlerStatus)

        Public Property Active As Boolean = True
        Public Property ReaderSerialNumber As String = ""

        Public Sub New()
            BorderStyle = BorderStyle.FixedSingle
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            If Not Active Then Return
            Dim archivo As String = Environment.GetEnvironmentVariable("DPFP_FINGER")
            If String.IsNullOrEmpty(archivo) OrElse Not File.Exists(archivo) Then Return
            Dim estado As Global.DPFP.Gui.EventHandlerStatus = Global.DPFP.Gui.EventHandlerStatus.Success
            RaiseEvent OnComplete(Me, New Global.DPFP.FeatureSet(File.ReadAllBytes(archivo)), estado)
            If estado = Global.DPFP.Gui.EventHandlerStatus.Success Then
                BackColor = Color.LightGreen
            Else
                BackColor = Color.LightCoral
            End If
        End Sub

    End Class

End Namespace
