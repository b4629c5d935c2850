''' <summary>
''' The program's shared connection to Ferretero and the command that Form7 uses.
''' </summary>
Module Module1
    Public conexion As SqlConnection
    Public comando As SqlCommand

    ''' <summary>
    ''' On failure conexion is left created but not open, so later commands on it throw and show
    ''' their own message.
    ''' </summary>
    Sub enlace()
        Try
            conexion = New SqlConnection("Data Source=localhost;Initial Catalog=Ferretero;Integrated Security=True")
            conexion.Open()
        Catch ex As Exception
            MessageBox.Show("Error de ejecución")
        End Try
    End Sub

    ''' <summary>
    ''' Appends to cbx without clearing it first, so a second call lists every article name twice.
    ''' </summary>
    Sub llenarcombobox(ByVal cbx As ComboBox)
        Try
            comando = New SqlCommand("select nombre from Articulos", conexion)
            Dim lector As SqlDataReader = comando.ExecuteReader
            While lector.Read
                cbx.Items.Add(lector("nombre"))
            End While
            lector.Close()
        Catch ex As Exception
            MessageBox.Show("Error de ejecución")
        End Try
    End Sub
End Module
