' Helper: Frm_Codifica.10.vb lo importa y no usa ninguno de sus miembros.
Friend Module Helper
End Module
