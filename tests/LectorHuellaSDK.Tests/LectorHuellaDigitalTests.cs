/*
 * Drives the fingerprint library's enrolment, identification and verification jobs the way a
 * person at the reader would, with the finger supplied as an image file. Each test instance points
 * the registry's DatabasePath at a fresh temporary folder, and Dispose puts the earlier value back
 * and deletes the folder. PonDedo chooses the finger. EscogeDedo runs a timer that works the modal
 * reader dialog, and Registra, Identifica and Verifica wrap each library call in that timer. Two
 * tests use Database directly, and one paints an AlphaButton that has no background image.
 */
using System;
using System.IO;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Microsoft.Win32;
using RenviNia.AT7;
using Xunit;

// The dialogs are modal on the test's thread, and the sensor stand-in is one per process.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace LectorHuellaSDK.Tests
{
    /// <summary>
    /// The jobs as the program asks for them, with the ATSC70 stand-in as the sensor: the finger is
    /// the file named by ATSC70_FINGER, and the database folder is the one Database reads from the
    /// registry. Needs MONO_IOMAP=all, as the program does, for Database's "\" paths.
    /// </summary>
    public class LectorHuellaDigitalTests : IDisposable
    {
        private const string CLAVE = "Software\\RenviNia\\AT75\\ATDotNetDemo20";
        /// <summary>
        /// A GUID makes the root folder unique to each test instance, so templates never carry over
        /// between tests.
        /// </summary>
        private readonly string raiz = Path.Combine(Path.GetTempPath(), "huellas-" + Guid.NewGuid().ToString("N"));
        private readonly string carpeta;
        /// <summary>
        /// Holds the value DatabasePath had before the test, or null if it had none.
        /// </summary>
        private readonly object rutaAnterior;

        public LectorHuellaDigitalTests()
        {
            // Only raiz is created here; carpeta is just the path written to the registry.
            carpeta = Path.Combine(raiz, "bd");
            Directory.CreateDirectory(raiz);
            using (RegistryKey clave = Registry.CurrentUser.CreateSubKey(CLAVE))
            {
                // Read before the overwrite so that Dispose can restore it.
                rutaAnterior = clave.GetValue("DatabasePath");
                clave.SetValue("DatabasePath", carpeta);
            }
        }

        public void Dispose()
        {
            using (RegistryKey clave = Registry.CurrentUser.CreateSubKey(CLAVE))
            {
                // With no earlier value the entry is removed; false stops DeleteValue from
                // throwing if the value is already gone.
                if (rutaAnterior == null)
                    clave.DeleteValue("DatabasePath", false);
                else
                    clave.SetValue("DatabasePath", rutaAnterior);
            }
            // Cleared so that the next test starts with no finger on the sensor.
            Environment.SetEnvironmentVariable("ATSC70_FINGER", null);
            Directory.Delete(raiz, true);
        }

        /// <summary>
        /// Puts a finger on the sensor: an image file of its own bytes.
        /// </summary>
        private void PonDedo(string nombre)
        {
            string archivo = Path.Combine(raiz, nombre + ".raw");
            // 128 × 128 = 16384 bytes of image.
            byte[] imagen = new byte[128 * 128];
            // The generator is seeded with the name's hash, so within one run the same name always
            // writes the same bytes. Putting "ana" down again therefore matches her enrolment,
            // while a different name gives a different image.
            new Random(nombre.GetHashCode()).NextBytes(imagen);
            File.WriteAllBytes(archivo, imagen);
            Environment.SetEnvironmentVariable("ATSC70_FINGER", archivo);
        }

        /// <summary>
        /// Does what the person at the reader does once the enrolment screen is up: picks the finger
        /// and presses Registrar. Any reader screen still open after 20 s is closed, so a fault ends
        /// the dialog instead of the run.
        /// </summary>
        private static Timer EscogeDedo(int dedo)
        {
            // The 20 s deadline counts from when the timer is built, not from when the dialog
            // appears.
            DateTime limite = DateTime.Now.AddSeconds(20);
            bool pulsado = false;
            // A Windows Forms timer ticks on the message loop, so it keeps running while the modal
            // dialog pumps messages on the test thread.
            Timer reloj = new Timer();
            reloj.Interval = 100;
            reloj.Tick += (s, e) =>
            {
                foreach (Form f in Application.OpenForms)
                {
                    if (!(f is FrameHuella) || !f.Visible)
                        continue;
                    if (DateTime.Now > limite)
                    {
                        f.Close();
                        return;
                    }
                    // A finger of 0 leaves only the time limit active. When a finger is given,
                    // pulsado makes sure it is picked and Registrar is clicked only once. For
                    // example, finger 3 selects combo index 2.
                    if (dedo > 0 && !pulsado)
                    {
                        pulsado = true;
                        ((ComboBox)f.Controls["cboDedo"]).SelectedIndex = dedo - 1;
                        ((Button)f.Controls["btnRegistrar"]).PerformClick();
                    }
                    // Only the first visible reader form is acted on in each tick.
                    return;
                }
            };
            reloj.Start();
            return reloj;
        }

        private static UsuarioHuella Registra(string nombre, int dedo)
        {
            // The using disposes the timer once the call returns, which stops its ticks.
            using (EscogeDedo(dedo))
                return new LectorHuellaDigital().RegistrarUsuario(nombre);
        }

        private static UsuarioHuella Identifica()
        {
            using (EscogeDedo(0))
                return new LectorHuellaDigital().IdentificarUsuario();
        }

        private static bool Verifica(string nombre, int dedo)
        {
            using (EscogeDedo(0))
                return new LectorHuellaDigital().VerificarUsuario(nombre, dedo);
        }

        [Fact]
        public void Registra_e_identifica_al_dueno_de_la_huella()
        {
            PonDedo("ana");
            UsuarioHuella registrado = Registra("1001", 3);
            // The description is the user name plus "_f" and the finger number, and the template
            // file on disk takes the same name with the .m4t extension.
            Assert.Equal("1001_f3", registrado.DescripcionUsuario);
            Assert.True(File.Exists(Path.Combine(carpeta, "1001_f3.m4t")));
            PonDedo("luis");
            Assert.Equal("1002_f7", Registra("1002", 7).DescripcionUsuario);

            PonDedo("ana");
            Assert.Equal("1001_f3", Identifica().DescripcionUsuario);
            PonDedo("luis");
            Assert.Equal("1002_f7", Identifica().DescripcionUsuario);
            PonDedo("desconocido");
            // An image that matches no enrolled template gives null.
            Assert.Null(Identifica());
        }

        [Fact]
        public void Verifica_la_huella_del_usuario_y_dedo_pedidos()
        {
            PonDedo("ana");
            Registra("1001", 2);

            Assert.True(Verifica("1001", 2));
            // The image matches, but finger 4 was never registered for 1001, so verification
            // fails.
            Assert.False(Verifica("1001", 4));
            PonDedo("luis");
            Assert.False(Verifica("1001", 2));
        }

        [Fact]
        public void Registrar_otra_vez_el_mismo_dedo_reemplaza_su_huella()
        {
            PonDedo("ana");
            Registra("1001", 2);
            PonDedo("luis");
            // Same user and finger again, this time with luis's image.
            Registra("1001", 2);

            Assert.Equal("1001_f2", Identifica().DescripcionUsuario);
            PonDedo("ana");
            // The template from ana's image is gone, so her finger no longer identifies anyone.
            Assert.Null(Identifica());
        }

        [Fact]
        public void Database_guarda_y_vuelve_a_cargar_las_plantillas_m4t()
        {
            Database bd = new Database(new ATDotNet());
            bd.SyncStorage(string.Empty);
            bd.AddUser("ana", 2, Plantilla(1, 2, 3), 3);
            bd.AddUser("luis", 5, Plantilla(4, 5), 2);
            // Deleting ana leaves only luis's template in the folder.
            bd.DelUser("ana", 2);

            // A second instance reads the folder again, showing that the add and the delete were
            // both written to disk.
            Database otra = new Database(new ATDotNet());
            otra.SyncStorage(string.Empty);
            Assert.Equal(new[] { "luis_f5" }, otra.GetNameList(true));
            byte[] leida = new byte[2];
            // The first two bytes of the loaded template must equal what AddUser was given.
            Marshal.Copy(otra.GetUserTemplate("luis", 5), leida, 0, 2);
            Assert.Equal(new byte[] { 4, 5 }, leida);
        }

        [Fact]
        public void Database_llena_no_agrega_otra_plantilla()
        {
            Database bd = new Database(new ATDotNet());
            bd.SyncStorage(string.Empty);
            // Fills every slot; the next add must fail and leave the count at MAX_TEMPLATES.
            for (int i = 0; i < Database.MAX_TEMPLATES; i++)
                Assert.True(bd.AddUser("u" + i, 1, Plantilla(1), 1));
            Assert.False(bd.AddUser("otro", 1, Plantilla(2), 1));
            Assert.Equal(Database.MAX_TEMPLATES, bd.m_userCount);
        }

        [Fact]
        public void Un_boton_sin_imagen_de_fondo_se_pinta()
        {
            // Passes if drawing without a background image throws nothing.
            using (AlphaButton boton = new AlphaButton())
            using (System.Drawing.Bitmap destino = new System.Drawing.Bitmap(100, 30))
                boton.DrawToBitmap(destino, new System.Drawing.Rectangle(0, 0, 100, 30));
        }

        private static IntPtr Plantilla(params byte[] bytes)
        {
            // Copies the bytes into unmanaged memory, which is the form AddUser takes a template
            // in.
            IntPtr plantilla = Marshal.AllocHGlobal(bytes.Length);
            Marshal.Copy(bytes, 0, plantilla, bytes.Length);
            return plantilla;
        }
    }
}
