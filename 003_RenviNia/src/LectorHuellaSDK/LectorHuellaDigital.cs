/*
 * Opens FrameHuella fingerprint dialogs in one of five modes and turns how each dialog closes into
 * a result for the caller. Each public method builds a new dialog and shows it modally. After an
 * OK result it reads UserName and UserFinger back from the dialog. A finally block disposes the
 * dialog on every path, including early returns and exceptions. Identify, register and verify turn
 * exceptions into null or false, while the two display-only screens show an error message box
 * instead.
 */
namespace LectorHuellaSDK
{
    using RenviNia.AT7;
    using System;
    using System.Windows.Forms;

    public class LectorHuellaDigital
    {
        public UsuarioHuella IdentificarUsuario()
        {
            // The return inside try still runs the finally block, so the dialog is disposed before
            // the caller gets the user; usuario is only assigned when an exception is caught.
            FrameHuella PantallaLector = new FrameHuella(FrameHuella.Operacion.IDENTIFICAR);
            UsuarioHuella usuario;
            try
            {
                if (PantallaLector.ShowDialog() != DialogResult.OK)
                {
                    return null;
                }
                return new UsuarioHuella { NombreUsuario = PantallaLector.UserName, DedoUsuario = PantallaLector.UserFinger };
            }
            catch (Exception)
            {
                usuario = null;
            }
            finally
            {
                PantallaLector.Dispose();
            }
            return usuario;
        }

        public void MuestraPantallaLector()
        {
            FrameHuella PantallaLector = new FrameHuella(FrameHuella.Operacion.ESTANDAR);
            try
            {
                PantallaLector.ShowDialog();
            }
            catch (Exception exception)
            {
                MessageBox.Show("Detalles del error: " + exception.Message, "Error en Pantalla de Lector", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
            finally
            {
                PantallaLector.Dispose();
            }
        }

        public void MuestraPantallaUsuarios()
        {
            FrameHuella PantallaBaseDatos = new FrameHuella(FrameHuella.Operacion.BASE_DATOS);
            try
            {
                PantallaBaseDatos.ShowDialog();
            }
            catch (Exception exception)
            {
                MessageBox.Show("Detalles del error: " + exception.Message, "Error en Pantalla de Lector", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
            finally
            {
                PantallaBaseDatos.Dispose();
            }
        }

        public UsuarioHuella RegistrarUsuario(string NombreUsuario)
        {
            // The name is preset on the dialog, but the returned user takes UserName back from it,
            // so the result carries whatever name and finger the dialog holds when it closes with
            // OK.
            FrameHuella PantallaLector = new FrameHuella(FrameHuella.Operacion.REGISTRAR) {
                UserName = NombreUsuario
            };
            UsuarioHuella usuario = null;
            try
            {
                if (PantallaLector.ShowDialog() != DialogResult.OK)
                {
                    return null;
                }
                usuario = new UsuarioHuella {
                    NombreUsuario = PantallaLector.UserName,
                    DedoUsuario = PantallaLector.UserFinger
                };
            }
            catch (Exception)
            {
                usuario = null;
            }
            finally
            {
                PantallaLector.Dispose();
            }
            return usuario;
        }

        public bool VerificarUsuario(string NombreUsuario, int DedoUsuario)
        {
            FrameHuella PantallaLector = new FrameHuella(FrameHuella.Operacion.VERIFICAR) {
                UserName = NombreUsuario,
                UserFinger = DedoUsuario
            };
            try
            {
                if (PantallaLector.ShowDialog() != DialogResult.OK)
                {
                    return false;
                }
                // True only when the dialog closed with OK and its UserName still equals the
                // requested name; a cancel, any other result or an exception gives false.
                return PantallaLector.UserName == NombreUsuario;
            }
            catch (Exception)
            {
                return false;
            }
            finally
            {
                PantallaLector.Dispose();
            }
        }
    }
}
