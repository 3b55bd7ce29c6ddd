Imports C1.Win.C1Command
Imports System.Windows.Forms

Friend Class FormFunctions


End Class
