Namespace Crypto
Partial Class Frm_Codifica
    Inherits System.Windows.Forms.Form

    Friend WithEvents Opc_MenuStrip As MenuStrip
    Friend WithEvents MenuArchivoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MenuArchivoCerrarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MenuAyudaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MenuAyudaActualizacionesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MenuAyudaLicenciaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MenuAyudaAcercaDeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Opc_CodOrigenArchivoInfoLabel As Label
    Friend WithEvents Opc_CodDestinoArchivoInfoLabel As Label
    Friend WithEvents ImageList_GifProcesando As ImageList
    Friend WithEvents ImageList_GifProcesando_Eng As ImageList
    Public WithEvents PictureBox_GifProcesando As PictureBox
End Class
End Namespace
