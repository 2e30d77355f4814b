Imports JalsaFen.Dll_SIC.ModEstandar
Imports JalsaFen.Dll_SIC.ModGeneral
Imports JalsaFen.Dll_MP.Mod_MP
Imports SieBase.AccesoDatos.PostgresSQL

Partial Public Class frmAnr_AltaInsMpCto
    Inherits System.Windows.Forms.Form
End Class
