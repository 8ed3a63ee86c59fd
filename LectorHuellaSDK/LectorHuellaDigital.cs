/*
 * Wraps the FrameHuella dialog behind five calls, each of which builds the dialog in one mode,
 * shows it modally and disposes it in finally. Register, identify and verify read the dialog's
 * UserName and UserFinger back only when ShowDialog returns OK, and turn a cancel or any exception
 * into null or false. The two display calls report an exception in a message box instead.
 * UsuarioHuella carries the name and finger that are returned.
 */
using System;
using RenviNia.AT7;
using System.Windows.Forms;

namespace LectorHuellaSDK
{
    /// <summary>
    /// Name and finger number pair, returned by LectorHuellaDigital after a successful dialog.
    /// </summary>
    public class UsuarioHuella
    {
        #region Propiedades Públicas

        private string nombreUsuario;
        private int dedoUsuario;

        public string NombreUsuario
        {
            get { return nombreUsuario; }
            set { nombreUsuario = value; }
        }
        public int DedoUsuario
        {
            get { return dedoUsuario; }
            set { dedoUsuario = value; }
        }
        public string DescripcionUsuario
        {
            get
            {
                // Joins name and finger with "_f", so "ana" and 3 give "ana_f3", the same form
                // Database uses for names with fingers and for .m4t file names.
                return NombreUsuario + "_f" + DedoUsuario;
            }
        }

        #endregion Propiedades Públicas

    }

    public class LectorHuellaDigital
    {
        #region Métodos Públicos

        /// <summary>
        /// The given name is preloaded into the dialog, and the returned name is read back from it;
        /// any result but OK, or a throw, gives null.
        /// </summary>
        public UsuarioHuella RegistrarUsuario(string NombreUsuario)
        {
            FrameHuella PantallaLector = new FrameHuella(FrameHuella.Operacion.REGISTRAR);
            PantallaLector.UserName = NombreUsuario;
            try
            {
                if (PantallaLector.ShowDialog() == DialogResult.OK)
                {
                    UsuarioHuella u = new UsuarioHuella();
                    u.NombreUsuario = PantallaLector.UserName;
                    u.DedoUsuario = PantallaLector.UserFinger;
                    return u;
                }
                return null;
            }
            catch (Exception)
            { return null; }
            finally
            { PantallaLector.Dispose(); }
        }

        /// <summary>
        /// No name is preloaded, so the returned user is whoever the dialog reports after an OK
        /// result.
        /// </summary>
        public UsuarioHuella IdentificarUsuario()
        {
            FrameHuella PantallaLector = new FrameHuella(FrameHuella.Operacion.IDENTIFICAR);
            try
            {
                if (PantallaLector.ShowDialog() == DialogResult.OK)
                {
                    UsuarioHuella u = new UsuarioHuella();
                    u.NombreUsuario = PantallaLector.UserName;
                    u.DedoUsuario = PantallaLector.UserFinger;
                    return u;
                }
                return null;
            }
            catch (Exception)
            { return null; }
            finally
            { PantallaLector.Dispose(); }
        }

        /// <summary>
        /// Returns true only when the dialog ends with OK and its UserName still equals the name
        /// passed in; a cancel or an exception gives false.
        /// </summary>
        public bool VerificarUsuario(string NombreUsuario, int DedoUsuario)
        {
            FrameHuella PantallaLector = new FrameHuella(FrameHuella.Operacion.VERIFICAR);
            PantallaLector.UserName = NombreUsuario;
            PantallaLector.UserFinger = DedoUsuario;
            try
            {
                if (PantallaLector.ShowDialog() == DialogResult.OK)
                {
                    return PantallaLector.UserName == NombreUsuario;
                }
                return false;
            }
            catch (Exception)
            { return false; }
            finally
            { PantallaLector.Dispose(); }
        }

        /// <summary>
        /// Shows the dialog in ESTANDAR mode and returns nothing; an exception is shown to the user
        /// rather than thrown.
        /// </summary>
        public void MuestraPantallaLector()
        {
            FrameHuella PantallaLector = new FrameHuella(FrameHuella.Operacion.ESTANDAR);
            try
            {
                PantallaLector.ShowDialog();
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("Detalles del error: " + ex.Message, "Error en Pantalla de Lector", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            finally
            {
                PantallaLector.Dispose();
            }
        }

        /// <summary>
        /// Same pattern as MuestraPantallaLector, with the dialog opened in BASE_DATOS mode.
        /// </summary>
        public void MuestraPantallaUsuarios()
        {
            FrameHuella PantallaBaseDatos = new FrameHuella(FrameHuella.Operacion.BASE_DATOS);
            try
            {
                PantallaBaseDatos.ShowDialog();
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("Detalles del error: " + ex.Message, "Error en Pantalla de Lector", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            finally
            {
                PantallaBaseDatos.Dispose();
            }

        }

        #endregion
    }
}
