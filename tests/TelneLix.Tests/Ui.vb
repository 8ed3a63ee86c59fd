Imports System.Reflection

''' <summary>
''' Drives the forms as a user does: keys typed into a control, and the answers to the message boxes
''' and modal dialogs that open while an action runs.
''' </summary>
Public Module Ui

    Public Sub Tecla(ByVal ctl As Control, ByVal k As Keys)
        Invoca(ctl, "OnKeyDown", New KeyEventArgs(k))
        Invoca(ctl, "OnKeyUp", New KeyEventArgs(k))
    End Sub

    Public Sub Clic(ByVal ctl As Control)
        Invoca(ctl, "OnClick", EventArgs.Empty)
        Application.DoEvents()
    End Sub

    Public Sub Escribe(ByVal ctl As Control, ByVal strTexto As String)
        ctl.Text = strTexto
        Tecla(ctl, Keys.Enter)
        Application.DoEvents()
    End Sub

    ''' <summary>Answers frmEys_Autorizar as the supervisor 0005 of SqlStandIn.Supervisor; other forms are left alone.</summary>
    Public Sub Autoriza(ByVal strPassword As String, ByVal frm As Form)
        Dim frmAut As frmEys_Autorizar = TryCast(frm, frmEys_Autorizar)
        If frmAut Is Nothing Then Return
        frmAut.txtUsuario.Text = "0005"
        frmAut.txtPassword.Text = strPassword
        frmAut.btnAceptar.PerformClick()
    End Sub

    Private Sub Invoca(ByVal ctl As Control, ByVal strMetodo As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(strMetodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {e})
    End Sub

    ''' <summary>
    ''' Runs accion; each message box that opens meanwhile is answered with respuesta and its text
    ''' returned; any other modal form is handed to modal, after the tick, so that the message boxes it
    ''' opens are answered too. When modal throws, its form is closed and the exception rethrown once
    ''' accion returns.
    ''' </summary>
    Public Function Dialogos(ByVal accion As Action, Optional ByVal respuesta As DialogResult = DialogResult.OK,
                             Optional ByVal modal As Action(Of Form) = Nothing) As List(Of String)
        Dim textos As New List(Of String)
        Dim vistos As New HashSet(Of Form)
        Dim fallo As Exception = Nothing
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     If Not frm.Modal OrElse vistos.Contains(frm) Then Continue For
                                     vistos.Add(frm)
                                     Dim fld As FieldInfo = frm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                     If fld IsNot Nothing Then
                                         textos.Add(CStr(fld.GetValue(frm)))
                                         frm.DialogResult = respuesta
                                     ElseIf modal IsNot Nothing Then
                                         frm.BeginInvoke(New Action(Sub()
                                                                        Try
                                                                            modal(frm)
                                                                        Catch ex As Exception
                                                                            fallo = ex
                                                                            frm.Close()
                                                                        End Try
                                                                    End Sub))
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Try
            accion()
        Finally
            tmr.Stop()
            tmr.Dispose()
        End Try
        If fallo IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(fallo).Throw()
        Return textos
    End Function

End Module
