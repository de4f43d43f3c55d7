Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports ALVEDOR.MOB.bnMOBButtons
Imports ALVEDOR.MOB.bnMOBForm.bnMOBForm
Imports bn.MOB.MOB_SQLClass
Imports C1.Win.C1FlexGrid

Partial Public Class frmProjektdetails
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

#Region "Controls"
#End Region

End Class
