' Declares the Form_DECMSG form class, which defines no members or handlers.
Imports System.Windows.Forms

Public Class Form_DECMSG

End Class
