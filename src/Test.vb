''' <summary>
''' The dealer's test window (Windows > Test, shown only when the user "dealer" logs in,
''' src/frmLogin.vb:185). Nothing in the program says what it holds: it is an empty window.
''' </summary>
Public Class Test
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Test"
    End Sub
End Class
