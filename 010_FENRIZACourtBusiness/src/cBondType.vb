Imports ElvaRo.DB
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Data.Common


Partial Public Class cBondType


End Class
