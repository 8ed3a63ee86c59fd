namespace LectorHuellaSDK
{
    using RenviNia.AT7;
    using System;
    using System.Windows.Forms;

    /// <summary>
    /// Each method shows a modal FrameHuella in one mode and maps its result for the caller.
    /// </summary>
    public class LectorHuellaDigital
    {
        public UsuarioHuella IdentificarUsuario()
        {
            FrameHuella huella = new FrameHuella(FrameHuella.Operacion.IDENTIFICAR);
            UsuarioHuella huella2;
            try
            {
                // A non-OK result and any exception both yield null, so the caller cannot tell a
                // cancel from a failure.
                if (huella.ShowDialog() != DialogResult.OK)
                {
                    return null;
                }
                return new UsuarioHuella { NombreUsuario = huella.UserName, DedoUsuario = huella.UserFinger };
            }
            catch (Exception)
            {
                huella2 = null;
            }
            finally
            {
                huella.Dispose();
            }
            return huella2;
        }

        public void MuestraPantallaLector()
        {
            FrameHuella huella = new FrameHuella(FrameHuella.Operacion.ESTANDAR);
            try
            {
                huella.ShowDialog();
            }
            catch (Exception exception)
            {
                // These screens return nothing, so errors are shown to the user instead of being
                // rethrown.
                MessageBox.Show("Detalles del error: " + exception.Message, "Error en Pantalla de Lector", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
            finally
            {
                huella.Dispose();
            }
        }

        public void MuestraPantallaUsuarios()
        {
            FrameHuella huella = new FrameHuella(FrameHuella.Operacion.BASE_DATOS);
            try
            {
                huella.ShowDialog();
            }
            catch (Exception exception)
            {
                MessageBox.Show("Detalles del error: " + exception.Message, "Error en Pantalla de Lector", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
            finally
            {
                huella.Dispose();
            }
        }

        public UsuarioHuella RegistrarUsuario(string NombreUsuario)
        {
            FrameHuella huella = new FrameHuella(FrameHuella.Operacion.REGISTRAR) {
                UserName = NombreUsuario
            };
            UsuarioHuella huella2 = null;
            try
            {
                if (huella.ShowDialog() != DialogResult.OK)
                {
                    return null;
                }
                // Name and finger are read back from the dialog after it closes, not copied from
                // the argument.
                huella2 = new UsuarioHuella {
                    NombreUsuario = huella.UserName,
                    DedoUsuario = huella.UserFinger
                };
            }
            catch (Exception)
            {
                huella2 = null;
            }
            finally
            {
                huella.Dispose();
            }
            return huella2;
        }

        public bool VerificarUsuario(string NombreUsuario, int DedoUsuario)
        {
            FrameHuella huella = new FrameHuella(FrameHuella.Operacion.VERIFICAR) {
                UserName = NombreUsuario,
                UserFinger = DedoUsuario
            };
            try
            {
                UsuarioHuella huella2;
                if (huella.ShowDialog() != DialogResult.OK)
                {
                    return false;
                }
                // True only for OK and a dialog UserName equal to the argument by ordinal
                // comparison; the finger is not compared. Exceptions give false.
                return ((huella2 = new UsuarioHuella {
                    NombreUsuario = huella.UserName,
                    DedoUsuario = huella.UserFinger
                }).NombreUsuario == NombreUsuario);
            }
            catch (Exception)
            {
                return false;
            }
            finally
            {
                huella.Dispose();
            }
        }
    }
}
