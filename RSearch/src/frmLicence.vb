''' <summary>
''' Asks the user to accept the licence terms. 同意する closes it with DialogResult.Yes, 同意しない
''' (or closing the window) with No or Cancel, and frmMain_Load ends the program for anything but Yes.
''' </summary>
Public Class frmLicence
End Class
