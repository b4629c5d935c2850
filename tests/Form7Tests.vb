' Drives a real Form7 through its controls and the events the program wires, with the SQL Server
' stand-in running (README). A timer closes the modal messages and records their texts.
Public Class Form7Tests
    Implements IDisposable

    Const Cadena = "Data Source=localhost;Initial Catalog=Ferretero;Integrated Security=True"
    ''' <summary>
    ''' A fresh Form7 for each test: xUnit builds a new instance of this class for every test, so
    ''' the constructor and Dispose set up and tear down each one.
    ''' </summary>
    ReadOnly form As New Form7
    ReadOnly mensajes As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, and a modal message box pumps its own message
    ''' loop, so the tick still fires while a message is up and can close it.
    ''' </summary>
    WithEvents reloj As New Timer With {.Interval = 50}

    Sub New()
        reloj.Start()
        ' Focus starts away from Documento, whose LostFocus the tests raise themselves.
        form.ActiveControl = Campo("txtIDVENTA")
        form.Show()
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        reloj.Stop()
        form.Dispose()
    End Sub

    Sub reloj_Tick(sender As Object, e As EventArgs) Handles reloj.Tick
        ' Any open form that is not a Form7 is taken to be a message box; the list is copied first
        ' because closing a form changes Application.OpenForms.
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) Not TypeOf x Is Form7).ToList()
            mensajes.Add(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
            f.Close()
        Next
    End Sub

    ''' <summary>
    ''' Searches all nested controls by name; an unknown name makes the index throw, and en lets a
    ''' test look inside another Form7.
    ''' </summary>
    Function Campo(nombre As String, Optional en As Form = Nothing) As Control
        Return If(en, form).Controls.Find(nombre, True)(0)
    End Function

    Function Grilla() As DataGridView
        Return Campo("DGWARTICULOS")
    End Function

    Function Lineas() As List(Of String)
        ' One string per filled grid row, its cell values joined by spaces, skipping the empty row
        ' kept for new entries; for example 1 Martillo 2.5 4 10.
        Return Grilla().Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow) _
            .Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))).ToList()
    End Function

    Sub Salir(nombre As String)
        ' Calls the protected OnLostFocus through reflection, raising LostFocus on the named
        ' control without moving focus.
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Campo(nombre), {EventArgs.Empty})
    End Sub

    Sub Clic(nombre As String)
        CType(Campo(nombre), Button).PerformClick()
    End Sub

    Sub ClicEnLinea(fila As Integer)
        ' The row is made current before CellClick is raised for its column 1, as a real click
        ' would do.
        Grilla().CurrentCell = Grilla()(1, fila)
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grilla(), {New DataGridViewCellEventArgs(1, fila)})
    End Sub

    Sub Elegir(articulo As String)
        CType(Campo("cbxarticulos"), ComboBox).SelectedItem = articulo
    End Sub

    Sub Linea(articulo As String, cantidad As String)
        Elegir(articulo)
        Campo("txtcantidad").Text = cantidad
        Salir("txtcantidad")
    End Sub

    ''' <summary>
    ''' Leaves Documento with 30111222, which the checks below show is client 1, then clicks
    ''' Button8; the new sale's number is read back from txtIDVENTA.
    ''' </summary>
    Function Aceptar() As String
        Campo("txtDNI").Text = "30111222"
        Salir("txtDNI")
        Clic("Button8")
        Return Campo("txtIDVENTA").Text
    End Function

    ''' <summary>
    ''' Opens its own connection, so the checks read what reached the database; Convert.ToString
    ''' gives an empty string for a NULL result.
    ''' </summary>
    Function Consultar(sql As String) As String
        Using conexion As New SqlConnection(Cadena)
            conexion.Open()
            Return Convert.ToString(New SqlCommand(sql, conexion).ExecuteScalar())
        End Using
    End Function

    <Fact>
    Sub Start_OpensRealizarVentaWithTheArticles()
        Dim titulo = "", articulos As New List(Of Object)
        AddHandler reloj.Tick, Sub()
                                   ' Picks up only the Form7 the entry point opens, not the
                                   ' fixture's, and only once, because titulo stops being empty
                                   ' after the first.
                                   For Each f In Application.OpenForms.OfType(Of Form7).Where(Function(x) x IsNot form And titulo = "").ToList()
                                       titulo = f.Text
                                       articulos.AddRange(CType(Campo("cbxarticulos", f), ComboBox).Items.Cast(Of Object))
                                       ' Closed outside the tick: leaving Documento on close shows a message.
                                       f.BeginInvoke(New Action(AddressOf f.Close))
                                   Next
                               End Sub
        ' Runs the program's Main; the asserts rely on its window having been shown and then
        ' closed by the tick handler above before Invoke returns.
        GetType(Form7).Assembly.EntryPoint.Invoke(Nothing, Nothing)
        Assert.Equal("Realizar Venta", titulo)
        ' The combo box must list each row of Articulos once, so its item count equals the
        ' table's.
        Assert.Equal(Consultar("select count(*) from Articulos"), articulos.Count.ToString())
        Assert.Contains("Martillo", articulos)
    End Sub

    <Fact>
    Sub LeavingDocumento_FindsTheClientOrSaysCodigoNoExiste()
        Campo("txtDNI").Text = "27444555"
        Salir("txtDNI")
        Assert.Equal("Maria Gomez", Campo("txtCliente").Text)
        Assert.Equal("2", Campo("txtIDCLIENTE").Text)
        Campo("txtDNI").Text = "999"
        Salir("txtDNI")
        ' Only the unknown code produces a message; finding client 2 shows none.
        Assert.Equal({"Codigo no existe"}, mensajes)
    End Sub

    <Fact>
    Sub ChoosingAnArticle_FillsOnlyItsIdAndPrice()
        Elegir("Destornillador")
        Elegir("Martillo")
        Assert.Equal("1", Campo("txtIDARTICULO").Text)
        Assert.Equal("2.5", Campo("txtpreciounitario").Text)
    End Sub

    <Fact>
    Sub LeavingCantidad_SetsSubTotal()
        Linea("Martillo", "4")
        ' Importe is cantidad times unit price, 4 × 2.5 = 10; an emptied quantity leaves it empty.
        Assert.Equal("10", Campo("txtImporte").Text)
        Campo("txtcantidad").Text = ""
        Salir("txtcantidad")
        Assert.Equal("", Campo("txtImporte").Text)
    End Sub

    <Fact>
    Sub Aceptar_InsertsTheSaleAndShowsItsNumber()
        Dim venta = Aceptar()
        Assert.Equal({"Listo"}, mensajes)
        Assert.Equal(Consultar("select Max(ID) from Venta"), venta)
        ' A new sale starts with client 1 and a total of 0 until lines are added.
        Assert.Equal("1", Consultar("select IDCliente from Venta where ID = " & venta))
        Assert.Equal("0", Consultar("select total from Venta where ID = " & venta))
    End Sub

    <Fact>
    Sub AgregarArticulo_InsertsTheLineAndClearsTheArticle()
        Dim venta = Aceptar()
        Linea("Martillo", "4")
        Clic("Button3")
        Assert.Equal({"1 Martillo 2.5 4 10"}, Lineas())
        Assert.Equal("1", Consultar("select count(*) from Ventasitems where IDVenta = " & venta & " and IDArticulo = 1 and cantidad = 4 and precioTotal = 10"))
        Assert.Equal("10", Consultar("select total from Venta where ID = " & venta))
        Assert.All({"cbxarticulos", "txtIDARTICULO", "txtpreciounitario", "txtcantidad", "txtImporte"}, Sub(c) Assert.Equal("", Campo(c).Text))
        ' One Listo comes from Aceptar and one from adding the line.
        Assert.Equal({"Listo", "Listo"}, mensajes)
    End Sub

    <Fact>
    Sub AgregarArticulo_BeforeAceptar_FailsAndLeavesTheGrid()
        Linea("Martillo", "4")
        ' With no sale accepted yet the database rejects the line, and the SqlException escapes
        ' PerformClick, leaving the grid empty and txtImporte still filled.
        Assert.Throws(Of SqlException)(Sub() Clic("Button3"))
        Assert.Empty(Lineas())
        Assert.Equal("10", Campo("txtImporte").Text)
    End Sub

    <Fact>
    Sub Guardar_AddsTheLineToTheGridOnly()
        Dim items = Consultar("select count(*) from Ventasitems")
        Linea("Destornillador", "2")
        Clic("Button7")
        Assert.Equal({"2 Destornillador 1.75 2 3.5"}, Lineas())
        Assert.Equal(items, Consultar("select count(*) from Ventasitems"))
    End Sub

    <Fact>
    Sub ClickingALine_BringsItBackWithTheArticleId()
        Linea("Martillo", "4")
        Clic("Button7")
        ClicEnLinea(0)
        ' Clicking the first line puts its article, id, price, quantity and importe back in the
        ' fields.
        Assert.Equal({"Martillo", "1", "2.5", "4", "10"}, {"cbxarticulos", "txtIDARTICULO", "txtpreciounitario", "txtcantidad", "txtImporte"}.Select(Function(c) Campo(c).Text))
    End Sub

    <Fact>
    Sub Eliminar_RemovesTheLineAndItsRows()
        Dim venta = Aceptar()
        Linea("Martillo", "4")
        Clic("Button3")
        Linea("Destornillador", "2")
        Clic("Button3")
        ClicEnLinea(0)
        Clic("Button1")
        Assert.Equal({"2 Destornillador 1.75 2 3.5"}, Lineas())
        ' After deleting the first line only article 2 remains, and the total drops to its 2 ×
        ' 1.75 = 3.5.
        Assert.Equal("2", Consultar("select group_concat(IDArticulo) from Ventasitems where IDVenta = " & venta))
        Assert.Equal("3.5", Consultar("select total from Venta where ID = " & venta))
        Assert.Equal("Se Elimino Correctamente", mensajes.Last())
    End Sub

    <Fact>
    Sub NewSale_ClearsTheScreenAndKeepsTheRows()
        Aceptar()
        Linea("Martillo", "4")
        Clic("Button3")
        Clic("Button5")
        ' The counts of Venta and Ventasitems are taken after the sale is saved, so Button4 must
        ' clear the screen without deleting any rows.
        Dim filas = Consultar("select (select count(*) from Venta) || ' ' || (select count(*) from Ventasitems)")
        Clic("Button4")
        Assert.All({"txtDNI", "txtCliente", "txtIDCLIENTE", "txtIDVENTA", "LBLTOTAL", "cbxarticulos", "txtIDARTICULO", "txtpreciounitario", "txtcantidad", "txtImporte"}, Sub(c) Assert.Equal("", Campo(c).Text))
        Assert.Empty(Lineas())
        Assert.Equal(filas, Consultar("select (select count(*) from Venta) || ' ' || (select count(*) from Ventasitems)"))
    End Sub

    <Fact>
    Sub TotalAPagar_SumsThePrecioTotalColumn()
        Linea("Martillo", "4")
        Clic("Button7")
        Linea("Destornillador", "2")
        Clic("Button7")
        ' A line added without a quantity has no PRECIO TOTAL.
        Elegir("Martillo")
        Clic("Button7")
        Clic("Button5")
        ' The total is 4 × 2.5 + 2 × 1.75 = 10 + 3.5 = 13.5; the third line's empty cell adds
        ' nothing.
        Assert.Equal("13.5", Campo("LBLTOTAL").Text)
    End Sub

    <Fact>
    Sub Close_ClosesTheWindow()
        Clic("Button2")
        Assert.True(form.IsDisposed)
    End Sub
End Class
