' Declares the designer-generated half of a Windows form, holding only its component container.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

End Class
