''' <summary>
''' About dialog that fills its labels from the assembly attributes each time the form loads.
''' </summary>
Public NotInheritable Class Acerca

    Private Sub Acerca_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Establece el título del cuadro de diálogo.
        Dim ApplicationTitle As String
        ' An empty Title attribute falls back to the assembly file name without its extension.
        If My.Application.Info.Title <> "" Then
            ApplicationTitle = My.Application.Info.Title
        Else
            ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("Acerca de {0}", ApplicationTitle)
        ' Inicializa todo el texto mostrado en el cuadro de diálogo Acerca de.

        Me.Producto.Text = My.Application.Info.ProductName
        Me.Version.Text = String.Format("Versión {0}", My.Application.Info.Version.ToString)
        Me.Copyright.Text = My.Application.Info.Copyright

        Me.Descripcion.Text = My.Application.Info.Description()
        Me.Compania.Text = My.Application.Info.CompanyName

        OKButton.Focus()
    End Sub

    ''' <summary>
    ''' The button is also the form's CancelButton, so Esc closes the dialog as well.
    ''' </summary>
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

    Private Sub Acerca_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Any resize is undone, so the outer size always stays 450 by 400.
        Width = 450
        Height = 400
    End Sub

    Private Sub Compania_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Compania.Click

    End Sub

    Private Sub Producto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Producto.Click

    End Sub

    Private Sub Copyright_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Copyright.Click

    End Sub

    Private Sub Version_Click(sender As System.Object, e As System.EventArgs) Handles Version.Click

    End Sub
End Class
