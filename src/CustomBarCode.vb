' Declares a subclass of the BarcodeProfessional barcode control that adds no members.
Option Compare Text

Public Class CustomBarCode
    Inherits Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional
End Class
