' Shared pixel sizes for HD and SD output, plus 960x576 under RES_SD169.
Imports System.Drawing

Public Class GRF_ConstValues

    Public Shared RES_HD As New Size(1920, 1080)
    Public Shared RES_SD As New Size(720, 576)
    Public Shared RES_SD169 As New Size(960, 576)


End Class
