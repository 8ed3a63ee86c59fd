-- BDSeg: users, options, years and the security log of "Sistema Entradas y Salidas".
-- Run inside an existing catalog named BDSeg; statements are separated by GO lines.
-- Where each column's place comes from (line numbers as of the first commit; "NAME" = the code
-- names it; other names are made up in the same style):
--
-- SegUsuarios  read by SELECT * in frmEys_Autorizar.Leer_usuario (106-114)
--   0 SegUsuarios_ClaveUsuario     NAME, WHERE key (user number, txtUsuario MaxLength 4)
--   1 SegUsuarios_Res01            fill-in, never read
--   2 SegUsuarios_Nombre           GetString(2)  user name (bolExisteUsuario when not empty)
--   3 SegUsuarios_Res03            fill-in, never read
--   4 SegUsuarios_Password         GetString(4)  compared with txtPassword (MaxLength 10)
--   5 SegUsuarios_Res05            fill-in, never read
--   6 SegUsuarios_Autorizaciones   GetString(6)  authorisations vector
-- SegOpciones  read by SELECT * in frmEys_MenuPrincipal.OpcionesYConexiones Leer_Opciones
--              (19-30) and frmEys_Autorizar.Leer_Opciones (210-217)
--   0 SegOpciones_ClaveUsuarioSistema  NAME, WHERE key = user number & modSistema
--   1 SegOpciones_Nombre               GetString(1)  name
--   2 SegOpciones_VectorOpciones       GetString(2)  one "1"/"0" per option (Autorizar reads 26)
-- SegAnos      read by SELECT * in frmEys_MenuPrincipal.Arranque Leer_VectorAnos (655-664)
--   0 SegAnos_Clave                NAME, WHERE key ("0001")
--   1 SegAnos_VectorAnos           GetString(1)  4 characters (the year) per system
-- SegSeguridad security log; the first commit never names it: the name and the column list are
--              those of the INSERT (with a column list) in Module1.Registra_seguridad
--   SegSeguridad_Fecha datetime (Now), _ClaveUsuario (modClaveUsuario), _Sistema (modSistema,
--   Integer), _Tipo (strTipo: E, S, A, M), _Actividad (strActividad)

CREATE TABLE SegUsuarios (
    SegUsuarios_ClaveUsuario varchar(4) PRIMARY KEY,
    SegUsuarios_Res01 varchar(50),
    SegUsuarios_Nombre varchar(40),
    SegUsuarios_Res03 varchar(50),
    SegUsuarios_Password varchar(10),
    SegUsuarios_Res05 varchar(50),
    SegUsuarios_Autorizaciones varchar(100)
)
GO

CREATE TABLE SegOpciones (
    SegOpciones_ClaveUsuarioSistema varchar(10) PRIMARY KEY,
    SegOpciones_Nombre varchar(40),
    SegOpciones_VectorOpciones varchar(100)
)
GO

CREATE TABLE SegAnos (
    SegAnos_Clave char(4) PRIMARY KEY,
    SegAnos_VectorAnos varchar(200)
)
GO

CREATE TABLE SegSeguridad (
    SegSeguridad_Fecha datetime,
    SegSeguridad_ClaveUsuario varchar(10),
    SegSeguridad_Sistema int,
    SegSeguridad_Tipo char(1),
    SegSeguridad_Actividad varchar(250)
)
GO
