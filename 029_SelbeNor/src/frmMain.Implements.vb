Imports CodeEx.DelFuncs
Imports CodeEx.DelFuncs.ExHandler
Imports CodeEx.DelFuncs.Tread
Imports DalnoRo
Imports AldaZa
Imports AldaZa.clsDeveloper
Imports NMLogic
Imports NMServiceFuncs
Imports SQLLib
Imports UpgraderApp

Partial Class frmMain
    Inherits Form
    Implements IFormWithEXHandler
    Implements IShowFromMDI


End Class
