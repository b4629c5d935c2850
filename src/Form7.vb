' Records a sale and its lines in a SQL Server database. Leaving the DNI box looks up the customer
' and fills its ID. Button8 inserts the sale header and puts the new sale's ID in txtIDVENTA.
' Picking an article and leaving the quantity box prepare a line, which Button3 saves and Button1
' deletes. Both keep Venta.total in step through TOTALVENTA. The customer lookup must come before
' Button8, and Button8 before any line, because each insert reads its keys from the text boxes
' those earlier steps fill.
Imports System.Data.SqlClient
Imports System.Data.DataTable
Public Class Form7
    Dim xarticulo As String
    Dim cadena As String
    ''' <summary>
    ''' Set by DGWARTICULOS_CellContentClick to the index of the clicked grid row.
    ''' </summary>
    Public fila As Integer
    ' Keeps a sale's total at the sum of its lines.
    Const TOTALVENTA = "update Venta set total = (select coalesce(sum(precioTotal), 0) from Ventasitems where IDVenta = @idventa) where ID = @idventa"
    Private Sub Button2_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' Adds the line to the grid only, with nothing written to the database. The cell order is
        ' ID, name, unit price, quantity, amount, which is the order DGWARTICULOS_CellClick reads
        ' back by index 1 to 4.
        DGWARTICULOS.Rows.Add(txtIDARTICULO.Text, cbxarticulos.Text, txtpreciounitario.Text, txtcantidad.Text, txtImporte.Text)
        ' Resetting the combo raises cbxarticulos_SelectedIndexChanged, which runs its lookup with
        ' the now empty name. The lines below clear the fields again whatever it found.
        cbxarticulos.SelectedIndex = -1
        txtpreciounitario.Text = ""
        txtcantidad.Text = ""
        txtImporte.Text = ""
        txtIDARTICULO.Text = ""
    End Sub
    Private Sub Form7_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        enlace()
        llenarcombobox(cbxarticulos)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button8_Click_1(sender As Object, e As EventArgs) Handles Button8.Click
        Dim CONEXIONSTRING As String
        CONEXIONSTRING = "Data Source=localhost;Initial Catalog=Ferretero;Integrated Security=True"

        Dim CONEXION As System.Data.SqlClient.SqlConnection
        CONEXION = New System.Data.SqlClient.SqlConnection

        CONEXION.ConnectionString = CONEXIONSTRING

        Dim SQL As String

        ' With no column list, the values must follow Venta's column order. The parameters carry
        ' the box texts as strings, so the server does the conversion.
        SQL = "insert into  venta values(@IDCliente,@fecha,@total)"
        comando = New SqlCommand(SQL, CONEXION)

        comando.Parameters.AddWithValue("@IDCliente", txtIDCLIENTE.Text)
        comando.Parameters.AddWithValue("@fecha", DTPVENTA.Text)
        ' A new sale has no lines yet; Agregar Articulo and Eliminar keep the total at their sum.
        comando.Parameters.AddWithValue("@total", 0)

        ' The connection is opened before Try. If the insert throws, the error propagates after
        ' Finally closes the connection, and no sale ID is read back.
        CONEXION.Open()
        Try
            comando.ExecuteNonQuery()
            MsgBox("Listo")

            ' Takes the highest ID in Venta as the new sale's ID. Every later line insert and
            ' delete uses it through txtIDVENTA.
            Dim da As New System.Data.SqlClient.SqlDataAdapter("select Max(ID) from Venta", CONEXION)
            Dim ds As New DataSet()
            da.Fill(ds, "datos")
            If ds.Tables("datos").Rows.Count > 0 Then
                txtIDVENTA.Text = ds.Tables("datos").Rows(0)(0).ToString
            Else
                MsgBox("Codigo no existe")
            End If
        Finally
            CONEXION.Close()
        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim CONEXIONSTRING As String
        CONEXIONSTRING = "Data Source=localhost;Initial Catalog=Ferretero;Integrated Security=True"

        Dim CONEXION As System.Data.SqlClient.SqlConnection
        CONEXION = New System.Data.SqlClient.SqlConnection

        CONEXION.ConnectionString = CONEXIONSTRING

        Dim idventa As String
        Dim IDARTICULO As String
        Dim precioUnitario As String
        Dim cantidad As String
        Dim precioTotal As String

        idventa = txtIDVENTA.Text
        IDARTICULO = txtIDARTICULO.Text
        precioUnitario = txtpreciounitario.Text
        cantidad = txtcantidad.Text
        precioTotal = txtImporte.Text

        ' Every value goes in as the raw box text, so txtImporte must already hold the amount
        ' computed when txtcantidad lost focus.
        Dim comando As SqlCommand = New SqlCommand("insert into  Ventasitems (IDVenta,IDArticulo,precioUnitario,cantidad,precioTotal) values (@idventa,@idarticulo,@preciounitario,@cantidad,@preciototal)", CONEXION)
        comando.Parameters.AddWithValue("@idventa", idventa)
        comando.Parameters.AddWithValue("@idarticulo", IDARTICULO)
        comando.Parameters.AddWithValue("@preciounitario", precioUnitario)
        comando.Parameters.AddWithValue("@cantidad", cantidad)
        comando.Parameters.AddWithValue("@preciototal", precioTotal)
        CONEXION.Open()
        Try
            comando.ExecuteNonQuery()
            ' The total is recomputed only after the line insert, on the same open connection, so
            ' the sum includes the new line. For example, lines of 10 and 7.5 give a total of
            ' 17.5.
            comando = New SqlCommand(TOTALVENTA, CONEXION)
            comando.Parameters.AddWithValue("@idventa", idventa)
            comando.ExecuteNonQuery()
            ' The grid row is added only once both statements have succeeded. If either throws,
            ' the grid and the boxes are left unchanged.
            DGWARTICULOS.Rows.Add(txtIDARTICULO.Text, cbxarticulos.Text, txtpreciounitario.Text, txtcantidad.Text, txtImporte.Text)
            cbxarticulos.SelectedIndex = -1
            txtpreciounitario.Text = ""
            txtcantidad.Text = ""
            txtImporte.Text = ""
            txtIDARTICULO.Text = ""
            MsgBox("Listo")
        Finally
            CONEXION.Close()
        End Try
    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click

        Me.Close()

    End Sub

    Private Sub cbxarticulos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxarticulos.SelectedIndexChanged

        Dim Coneccion As SqlConnection = New SqlConnection("server=localhost; database=Ferretero ;integrated security = true")
        Try
            txtpreciounitario.Text = ""
            txtIDARTICULO.Text = ""
            ' Both boxes were cleared first, so an article name with no matching row leaves them
            ' empty.
            Coneccion.Open()
            Dim nombre As String = cbxarticulos.Text

            cadena = "select * from Articulos where nombre=@nombre"

            Dim Sqlcomando As SqlCommand = New SqlCommand(cadena, Coneccion)
            Sqlcomando.Parameters.AddWithValue("@nombre", nombre)

            Dim RECIBIR As SqlDataReader = Sqlcomando.ExecuteReader
            While RECIBIR.Read
                txtIDARTICULO.AppendText(RECIBIR("ID"))
                txtpreciounitario.AppendText(RECIBIR("preciounitario"))
            End While
        Catch ex As Exception
            ' Any failure, including a failed Open, shows only this generic message.
            MessageBox.Show("Error de ejecución")
        Finally
            ' Closing the connection also closes the reader.
            Coneccion.Close()
        End Try
    End Sub

    Private Sub txtcantidad_LostFocus(sender As Object, e As EventArgs) Handles txtcantidad.LostFocus

        ' VB converts both texts to numbers before multiplying. For example, price 2.5 and
        ' quantity 4 give 10. Without two numbers Sub Total stays empty.
        If IsNumeric(txtpreciounitario.Text) And IsNumeric(txtcantidad.Text) Then
            txtImporte.Text = txtpreciounitario.Text * txtcantidad.Text
        Else
            txtImporte.Text = ""
        End If
    End Sub

    Private Sub txtDNI_LostFocus(sender As Object, e As EventArgs) Handles txtDNI.LostFocus
        Dim CONEXIONSTRING As String
        CONEXIONSTRING = "Data Source=localhost;Initial Catalog=Ferretero;Integrated Security=True"

        Dim CONEXION As System.Data.SqlClient.SqlConnection
        CONEXION = New System.Data.SqlClient.SqlConnection

        CONEXION.ConnectionString = CONEXIONSTRING

        ' Fill opens and closes the connection itself, so no explicit Open or Close is needed.
        Dim da As New System.Data.SqlClient.SqlDataAdapter("select*from Cliente where dni=@dni", CONEXION)
        da.SelectCommand.Parameters.AddWithValue("@dni", txtDNI.Text)
        Dim ds As New DataSet()
        da.Fill(ds, "datos")
        If ds.Tables("datos").Rows.Count > 0 Then
            ' Columns are read by position from select *: column 2 is shown as the customer name,
            ' and column 0 is the ID that Button8 inserts. When no customer matches, both boxes
            ' keep their previous values.
            txtCliente.Text = ds.Tables("datos").Rows(0)(2).ToString
            txtIDCLIENTE.Text = ds.Tables("datos").Rows(0)(0).ToString
        Else


            MsgBox("Codigo no existe")
        End If

    End Sub

    Private Sub DGWARTICULOS_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGWARTICULOS.CellContentClick

        fila = DGWARTICULOS.CurrentCell.RowIndex
    End Sub

    Private Sub DGWARTICULOS_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGWARTICULOS.CellClick
        ' Copies the clicked row back into the editing fields and puts its index in txtcontador1.
        ' txtIDARTICULO is not set here, and Eliminar deletes by whatever that box holds.
        Dim row = DGWARTICULOS.CurrentRow.Index
        txtcontador1.Text = row
        cbxarticulos.Text = DGWARTICULOS.Item(1, row).Value
        txtpreciounitario.Text = DGWARTICULOS.Item(2, row).Value
        txtcantidad.Text = DGWARTICULOS.Item(3, row).Value
        txtImporte.Text = DGWARTICULOS.Item(4, row).Value

    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        ' The grid row is removed before the database delete. The delete keys come from txtIDVENTA
        ' and txtIDARTICULO, not from the removed row.
        DGWARTICULOS.Rows.RemoveAt(DGWARTICULOS.CurrentCell.RowIndex)

        Dim CONEXIONSTRING As String
        CONEXIONSTRING = "Data Source=localhost;Initial Catalog=Ferretero;Integrated Security=True"

        Dim CONEXION As System.Data.SqlClient.SqlConnection
        CONEXION = New System.Data.SqlClient.SqlConnection

        CONEXION.ConnectionString = CONEXIONSTRING


        ' Deletes every line of that article in the sale. For example, with lines of 10 and 7.5,
        ' deleting the 7.5 article leaves a total of 10 after TOTALVENTA.
        Dim comando As SqlCommand = New SqlCommand("delete from Ventasitems where IDVenta =@idventa and IDArticulo =@idarticulo", CONEXION)
        comando.Parameters.AddWithValue("@idventa", txtIDVENTA.Text)
        comando.Parameters.AddWithValue("@idarticulo", txtIDARTICULO.Text)
        CONEXION.Open()
        Try
            comando.ExecuteNonQuery()
            comando = New SqlCommand(TOTALVENTA, CONEXION)
            comando.Parameters.AddWithValue("@idventa", txtIDVENTA.Text)
            comando.ExecuteNonQuery()
        Finally
            CONEXION.Close()
        End Try
        ' Reached only when both statements succeed, because an exception leaves the method after
        ' Finally closes the connection.
        MsgBox("Se Elimino Correctamente")
        cbxarticulos.SelectedIndex = -1
        txtIDARTICULO.Text = ""
        txtpreciounitario.Text = ""
        txtcantidad.Text = ""
        txtImporte.Text = ""
    End Sub

    Private Sub txtIDVENTA_TextChanged(sender As Object, e As EventArgs) Handles txtIDVENTA.TextChanged

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click


        ' Clears every field and the grid to start a new sale, with no database change.
        cbxarticulos.SelectedIndex = -1
        txtpreciounitario.Text = ""
        txtcantidad.Text = ""
        txtImporte.Text = ""
        txtIDARTICULO.Text = ""
        txtDNI.Text = ""
        DTPVENTA.Text = ""
        txtIDCLIENTE.Text = ""
        txtCliente.Text = ""
        txtIDVENTA.Text = ""
        LBLTOTAL.Text = ""

        DGWARTICULOS.Rows.Clear()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Sums the grid's PRECIOTOTAL cells, skipping empty or non-numeric ones. For example, 10
        ' and 7.5 show 17.5. The sum includes rows added by Button7 that were never saved, so it
        ' can differ from Venta.total.
        Dim total As Double = 0.0
        For Each row As DataGridViewRow In DGWARTICULOS.Rows
            If IsNumeric(row.Cells("PRECIOTOTAL").Value) Then total = total + Convert.ToDouble(row.Cells("PRECIOTOTAL").Value)

        Next
        LBLTOTAL.Text = Convert.ToString(total)
    End Sub
End Class
