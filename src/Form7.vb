' Form7 is named only by Form5.ToolStripButton1_Click, which no event calls: a bare window.
Public Class Form7
    Inherits System.Windows.Forms.Form
End Class
