Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Schema
Imports System.Xml.Serialization

Public Class DataSet10Tests

    ' One row in each table; the date columns are left null.
    Private Shared Function Fill() As DataSet10
        Dim ds As New DataSet10()
        ds.T_Alumnos.AddT_AlumnosRow("2026", "Ana Torres", "RNE-1", "Bachillerato", "3", "A", "Luisa", Nothing)
        ds.T_Inventario.AddT_InventarioRow("2026", "Rayuela", "J. Cortazar", "Sudamericana", "2", "Literatura", "LIB-7", "Bachillerato", "3", "A", "Luisa", Nothing)
        ds.T_Prestamos.AddT_PrestamosRow("2026", "Ana Torres", "RNE-1", "Bachillerato", "3", "A", "LIB-7", "Rayuela", "J. Cortazar", "Sudamericana", "Literatura", "Luisa", Nothing)
        ' The receiver here is "Marta", unlike "Luisa" in the other rows, so AssertFilled can tell
        ' Recibido_por apart from the other columns. T_Entregas also takes the RNE value after
        ' Seccion rather than after the name.
        ds.T_Entregas.AddT_EntregasRow("2026", "Ana Torres", "Bachillerato", "3", "A", "RNE-1", "LIB-7", "Rayuela", "J. Cortazar", "Sudamericana", "Literatura", "Marta", Nothing)
        Return ds
    End Function

    ' A DataSet10 that came back from a copy or a serializer: typed tables in place, the rows of Fill, nulls still null.
    Private Shared Sub AssertFilled(copy As DataSet10)
        ' A second Fill serves as the reference. A new DataSet10 numbers its rows from 0, as
        ' Students_AddFindEditRemove checks, so the key columns of the copy must match as well.
        Dim expected As DataSet10 = Fill()
        For Each table As DataTable In expected.Tables
            ' Comparing runtime types fails if the copy holds a plain table of another class
            ' instead of the typed table class.
            Assert.Equal(table.GetType(), copy.Tables(table.TableName).GetType())
            Assert.Equal(1, copy.Tables(table.TableName).Rows.Count)
            ' ItemArray equality goes value by value, so the null date columns of the copy must be
            ' null too.
            Assert.Equal(table.Rows(0).ItemArray, copy.Tables(table.TableName).Rows(0).ItemArray)
        Next
        ' The typed properties must resolve to the very table objects held in Tables, not to
        ' separate instances that would miss the copied rows.
        Assert.Same(copy.Tables("T_Alumnos"), copy.T_Alumnos)
        Assert.Same(copy.Tables("T_Entregas"), copy.T_Entregas)
        Assert.Same(copy.Tables("T_Inventario"), copy.T_Inventario)
        Assert.Same(copy.Tables("T_Prestamos"), copy.T_Prestamos)
        Assert.Equal("Ana Torres", copy.T_Alumnos(0).Nombre_del_Alumno)
        Assert.Equal("2", copy.T_Inventario(0).Cantidad)
        Assert.Equal("Luisa", copy.T_Prestamos(0).Entregado_por)
        Assert.Equal("Marta", copy.T_Entregas(0).Recibido_por)
        ' These checks prove that the date columns left null by Fill come back as nulls rather
        ' than as values.
        Assert.True(copy.T_Alumnos(0).IsFecha_de_RegistroNull())
        Assert.True(copy.T_Inventario(0).IsFecha_de_RegistroNull())
        Assert.True(copy.T_Prestamos(0).IsFecha_de_PrestamoNull())
        Assert.True(copy.T_Entregas(0).IsFecha_de_EntregaNull())
    End Sub

    <Fact>
    Public Sub Students_AddFindEditRemove()
        Dim ds As New DataSet10()
        Dim alumnos As DataSet10.T_AlumnosDataTable = ds.T_Alumnos
        Dim ana As DataSet10.T_AlumnosRow = alumnos.AddT_AlumnosRow("2026", "Ana Torres", "RNE-1", "Bachillerato", "3", "A", "Luisa", "2026-03-02")
        Dim luis As DataSet10.T_AlumnosRow = alumnos.AddT_AlumnosRow("2026", "Luis Vega", "RNE-2", "Tecnico", "1", "B", "Luisa", "2026-03-03")
        Dim eva As DataSet10.T_AlumnosRow = alumnos.NewT_AlumnosRow()
        eva.Nombre_del_Alumno = "Eva Ruiz"
        alumnos.AddT_AlumnosRow(eva)

        ' Keys run 0, 1, 2 in creation order, and this includes the row built empty with
        ' NewT_AlumnosRow and added afterwards.
        Assert.Equal({0, 1, 2}, {ana.No_Registro, luis.No_Registro, eva.No_Registro})
        ' The lookup goes by primary key and returns the row object the table holds, which is why
        ' Assert.Same passes.
        Dim found As DataSet10.T_AlumnosRow = alumnos.FindByNo_Registro(1)
        Assert.Same(luis, found)
        Assert.Equal({"2026", "Luis Vega", "RNE-2", "Tecnico", "1", "B", "Luisa", "2026-03-03"},
                     {found.Anio_Electivo, found.Nombre_del_Alumno, found.RNE_del_Alumno, found.Modalidad, found.Curso, found.Seccion, found.Registrado_por, found.Fecha_de_Registro})
        Assert.Same(eva, alumnos.FindByNo_Registro(2))

        ' The edit changes the row held in the table, so a fresh lookup sees it with no save step.
        found.Curso = "2"
        Assert.Equal("2", alumnos.FindByNo_Registro(1).Curso)

        ' Once the row is removed, a lookup on its key returns Nothing instead of throwing, and
        ' the count falls from 3 to 2.
        alumnos.RemoveT_AlumnosRow(found)
        Assert.Null(alumnos.FindByNo_Registro(1))
        Assert.Equal(2, alumnos.Count)
    End Sub

    <Fact>
    Public Sub BookInventory_AddAndFind()
        Dim ds As New DataSet10()
        ' This first row takes key 0, so the row under test gets key 1 and the lookup is exercised
        ' on a key other than the first.
        ds.T_Inventario.AddT_InventarioRow("2025", "Ficciones", "J. L. Borges", "Emece", "1", "Lengua", "LIB-1", "Tecnico", "2", "C", "Pablo", "2025-04-01")
        Dim added As DataSet10.T_InventarioRow = ds.T_Inventario.AddT_InventarioRow("2026", "Rayuela", "J. Cortazar", "Sudamericana", "2", "Literatura", "LIB-7", "Bachillerato", "3", "A", "Luisa", "2026-03-02")

        Dim libro As DataSet10.T_InventarioRow = ds.T_Inventario.FindByNo_Registro(added.No_Registro)
        Assert.Same(added, libro)
        Assert.Equal(1, libro.No_Registro)
        ' The array follows the parameter order of AddT_InventarioRow, so a mismatch here points
        ' to a parameter stored in the wrong column.
        Assert.Equal({"2026", "Rayuela", "J. Cortazar", "Sudamericana", "2", "Literatura", "LIB-7", "Bachillerato", "3", "A", "Luisa", "2026-03-02"},
                     {libro.Anio_Electivo, libro.Nombre_del_Libro, libro.Nombre_del_Autor, libro.Editorial, libro.Cantidad, libro.Materia, libro.Codigo_del_Libro, libro.Modalidad, libro.Curso, libro.Seccion, libro.Registrado_por, libro.Fecha_de_Registro})
    End Sub

    <Fact>
    Public Sub Loans_AddAndFind()
        Dim ds As New DataSet10()
        ' The key of T_Prestamos is No_Prestamo. This row takes 0, so FindByNo_Prestamo(1) must
        ' return the second row.
        ds.T_Prestamos.AddT_PrestamosRow("2025", "Luis Vega", "RNE-2", "Tecnico", "1", "B", "LIB-1", "Ficciones", "J. L. Borges", "Emece", "Lengua", "Pablo", "2025-04-01")
        Dim added As DataSet10.T_PrestamosRow = ds.T_Prestamos.AddT_PrestamosRow("2026", "Ana Torres", "RNE-1", "Bachillerato", "3", "A", "LIB-7", "Rayuela", "J. Cortazar", "Sudamericana", "Literatura", "Luisa", "2026-03-10")

        Dim prestamo As DataSet10.T_PrestamosRow = ds.T_Prestamos.FindByNo_Prestamo(1)
        Assert.Same(added, prestamo)
        Assert.Equal({"2026", "Ana Torres", "RNE-1", "Bachillerato", "3", "A", "LIB-7", "Rayuela", "J. Cortazar", "Sudamericana", "Literatura", "Luisa", "2026-03-10"},
                     {prestamo.Anio_Electivo, prestamo.Nombre_del_Alumno, prestamo.RNE_del_Alumno, prestamo.Modalidad, prestamo.Curso, prestamo.Seccion, prestamo.Codigo_del_Libro, prestamo.Nombre_del_Libro, prestamo.Nombre_del_Autor, prestamo.Editorial, prestamo.Materia, prestamo.Entregado_por, prestamo.Fecha_de_Prestamo})
    End Sub

    <Fact>
    Public Sub Returns_AddAndFind()
        Dim ds As New DataSet10()
        ' The key of T_Entregas is No_Entrega, and this row takes 0. The table records
        ' Recibido_por where T_Prestamos has Entregado_por.
        ds.T_Entregas.AddT_EntregasRow("2025", "Luis Vega", "Tecnico", "1", "B", "RNE-2", "LIB-1", "Ficciones", "J. L. Borges", "Emece", "Lengua", "Pablo", "2025-04-15")
        Dim added As DataSet10.T_EntregasRow = ds.T_Entregas.AddT_EntregasRow("2026", "Ana Torres", "Bachillerato", "3", "A", "RNE-1", "LIB-7", "Rayuela", "J. Cortazar", "Sudamericana", "Literatura", "Marta", "2026-03-24")

        Dim entrega As DataSet10.T_EntregasRow = ds.T_Entregas.FindByNo_Entrega(1)
        Assert.Same(added, entrega)
        Assert.Equal({"2026", "Ana Torres", "Bachillerato", "3", "A", "RNE-1", "LIB-7", "Rayuela", "J. Cortazar", "Sudamericana", "Literatura", "Marta", "2026-03-24"},
                     {entrega.Anio_Electivo, entrega.Nombre_del_Alumno, entrega.Modalidad, entrega.Curso, entrega.Seccion, entrega.RNE_del_Alumno, entrega.Codigo_del_Libro, entrega.Nombre_del_Libro, entrega.Nombre_del_Autor, entrega.Editorial, entrega.Materia, entrega.Recibido_por, entrega.Fecha_de_Entrega})
    End Sub

    <Fact>
    Public Sub RowEvents_FireWithTheTypedRowAndItsAction()
        Dim ds As New DataSet10()
        Dim seen As New List(Of String)
        Dim rows As New List(Of DataRow)
        ' record logs the table name, the event name and the action, and keeps the row itself, so
        ' both the order of events and the identity of each row can be checked.
        Dim record = Sub(name As String, row As DataRow, action As DataRowAction)
                         seen.Add(row.Table.TableName & " " & name & " " & action.ToString())
                         rows.Add(row)
                     End Sub
        ' All four typed events of all four tables go to the same recorder, so one list captures
        ' the whole sequence.
        AddHandler ds.T_Alumnos.T_AlumnosRowChanging, Sub(s, e) record("Changing", e.Row, e.Action)
        AddHandler ds.T_Alumnos.T_AlumnosRowChanged, Sub(s, e) record("Changed", e.Row, e.Action)
        AddHandler ds.T_Alumnos.T_AlumnosRowDeleting, Sub(s, e) record("Deleting", e.Row, e.Action)
        AddHandler ds.T_Alumnos.T_AlumnosRowDeleted, Sub(s, e) record("Deleted", e.Row, e.Action)
        AddHandler ds.T_Entregas.T_EntregasRowChanging, Sub(s, e) record("Changing", e.Row, e.Action)
        AddHandler ds.T_Entregas.T_EntregasRowChanged, Sub(s, e) record("Changed", e.Row, e.Action)
        AddHandler ds.T_Entregas.T_EntregasRowDeleting, Sub(s, e) record("Deleting", e.Row, e.Action)
        AddHandler ds.T_Entregas.T_EntregasRowDeleted, Sub(s, e) record("Deleted", e.Row, e.Action)
        AddHandler ds.T_Inventario.T_InventarioRowChanging, Sub(s, e) record("Changing", e.Row, e.Action)
        AddHandler ds.T_Inventario.T_InventarioRowChanged, Sub(s, e) record("Changed", e.Row, e.Action)
        AddHandler ds.T_Inventario.T_InventarioRowDeleting, Sub(s, e) record("Deleting", e.Row, e.Action)
        AddHandler ds.T_Inventario.T_InventarioRowDeleted, Sub(s, e) record("Deleted", e.Row, e.Action)
        AddHandler ds.T_Prestamos.T_PrestamosRowChanging, Sub(s, e) record("Changing", e.Row, e.Action)
        AddHandler ds.T_Prestamos.T_PrestamosRowChanged, Sub(s, e) record("Changed", e.Row, e.Action)
        AddHandler ds.T_Prestamos.T_PrestamosRowDeleting, Sub(s, e) record("Deleting", e.Row, e.Action)
        AddHandler ds.T_Prestamos.T_PrestamosRowDeleted, Sub(s, e) record("Deleted", e.Row, e.Action)

        ' A row with no values set is accepted by the Add call. It is removed straight away, so
        ' each table's four events finish before the next table starts.
        Dim alumno As DataSet10.T_AlumnosRow = ds.T_Alumnos.NewT_AlumnosRow()
        ds.T_Alumnos.AddT_AlumnosRow(alumno)
        ds.T_Alumnos.RemoveT_AlumnosRow(alumno)
        Dim entrega As DataSet10.T_EntregasRow = ds.T_Entregas.NewT_EntregasRow()
        ds.T_Entregas.AddT_EntregasRow(entrega)
        ds.T_Entregas.RemoveT_EntregasRow(entrega)
        Dim libro As DataSet10.T_InventarioRow = ds.T_Inventario.NewT_InventarioRow()
        ds.T_Inventario.AddT_InventarioRow(libro)
        ds.T_Inventario.RemoveT_InventarioRow(libro)
        Dim prestamo As DataSet10.T_PrestamosRow = ds.T_Prestamos.NewT_PrestamosRow()
        ds.T_Prestamos.AddT_PrestamosRow(prestamo)
        ds.T_Prestamos.RemoveT_PrestamosRow(prestamo)

        Dim expected As New List(Of String)
        Dim expectedRows As New List(Of DataRow)
        ' For each table, in the order used above, the expected sequence is Changing Add, Changed
        ' Add, Deleting Delete, Deleted Delete, and all four events carry the same row.
        For Each row As DataRow In New DataRow() {alumno, entrega, libro, prestamo}
            Dim table As String = row.Table.TableName
            expected.AddRange({table & " Changing Add", table & " Changed Add", table & " Deleting Delete", table & " Deleted Delete"})
            expectedRows.AddRange({row, row, row, row})
        Next
        Assert.Equal(expected, seen)
        ' DataRow compares by reference, so the event arguments must carry the very rows created
        ' above, not copies.
        Assert.Equal(expectedRows, rows)
    End Sub

    <Fact>
    Public Sub XmlFile_WriteWithSchemaAndReadBack()
        ' A GUID file name keeps concurrent runs from sharing a file, and the Finally deletes it
        ' even when an assertion fails.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".xml")
        Try
            Fill().WriteXml(path, XmlWriteMode.WriteSchema)
            Dim read As New DataSet10()
            ' ReadXml into a new DataSet10 has to place the rows in its typed tables for
            ' AssertFilled to pass.
            read.ReadXml(path)
            AssertFilled(read)
        Finally
            File.Delete(path)
        End Try
    End Sub

    ''' <summary>
    ''' Serializes to memory and deserializes with the same serializer. The stream must be rewound
    ''' to 0 because Serialize leaves it at the end and Deserialize reads from the current position.
    ''' </summary>
    Private Shared Function ThroughXmlSerializer(Of T)(value As T) As T
        Dim serializer As New XmlSerializer(GetType(T))
        Using stream As New MemoryStream()
            serializer.Serialize(stream, value)
            stream.Position = 0
            Return CType(serializer.Deserialize(stream), T)
        End Using
    End Function

    ''' <summary>
    ''' Both schema modes run. ExcludeSchema leaves the schema out of the serialized form, so the
    ''' columns must come from DataSet10 itself when it is rebuilt.
    ''' </summary>
    <Theory>
    <InlineData(SchemaSerializationMode.IncludeSchema)>
    <InlineData(SchemaSerializationMode.ExcludeSchema)>
    Public Sub XmlSerializer_DataSetComesBackTyped(mode As SchemaSerializationMode)
        Dim ds As DataSet10 = Fill()
        ds.SchemaSerializationMode = mode
        AssertFilled(ThroughXmlSerializer(ds))
    End Sub

    <Fact>
    Public Sub XmlSerializer_TypedTableAloneComesBack()
        ' The typed table is created outside any DataSet10, which shows it serializes and comes
        ' back on its own.
        Dim table As New DataSet10.T_InventarioDataTable()
        table.AddT_InventarioRow("2026", "Rayuela", "J. Cortazar", "Sudamericana", "2", "Literatura", "LIB-7", "Bachillerato", "3", "A", "Luisa", Nothing)
        Dim back As DataSet10.T_InventarioDataTable = ThroughXmlSerializer(table)
        Assert.Equal(1, back.Count)
        Assert.Equal("Rayuela", back(0).Nombre_del_Libro)
        Assert.True(back(0).IsFecha_de_RegistroNull())
    End Sub

    <Fact>
    Public Sub GetTypedDataSetSchema_AddsTheSchemaOnce()
        Dim schemas As New XmlSchemaSet()
        ' Two calls on the same set leave a count of 1, so the second call does not add the schema
        ' again. Contains then checks that it is registered under the DataSet10 namespace.
        DataSet10.GetTypedDataSetSchema(schemas)
        DataSet10.GetTypedDataSetSchema(schemas)
        Assert.Equal(1, schemas.Count)
        Assert.True(schemas.Contains("http://tempuri.org/DataSet10.xsd"))
    End Sub

    <Fact>
    Public Sub CopyAndClone_KeepTheTypedClasses()
        Dim ds As DataSet10 = Fill()
        ' The cast succeeds only if Copy returns a DataSet10, and AssertFilled then checks the
        ' rows and the typed tables.
        AssertFilled(CType(ds.Copy(), DataSet10))

        ' Copy on a single typed table likewise returns the typed table class with its rows.
        Dim tableCopy As DataSet10.T_InventarioDataTable = CType(ds.T_Inventario.Copy(), DataSet10.T_InventarioDataTable)
        Assert.Equal("LIB-7", tableCopy(0).Codigo_del_Libro)

        ' Clone copies the structure without the rows, hence the four zero counts. The typed
        ' properties must still point at the cloned tables.
        Dim clone As DataSet10 = CType(ds.Clone(), DataSet10)
        Assert.Equal({0, 0, 0, 0}, {clone.T_Alumnos.Count, clone.T_Entregas.Count, clone.T_Inventario.Count, clone.T_Prestamos.Count})
        Assert.Same(clone.Tables("T_Prestamos"), clone.T_Prestamos)
    End Sub

    ''' <summary>
    ''' Follows the same round trip as ThroughXmlSerializer through a binary stream, with the same
    ''' rewind before reading.
    ''' </summary>
    Private Shared Function ThroughBinaryFormatter(Of T)(value As T) As T
#Disable Warning SYSLIB0011
        Dim formatter As New BinaryFormatter()
        Using stream As New MemoryStream()
            formatter.Serialize(stream, value)
            stream.Position = 0
            Return CType(formatter.Deserialize(stream), T)
        End Using
#Enable Warning SYSLIB0011
    End Function

    ''' <summary>
    ''' Runs the same two schema modes as the XmlSerializer test.
    ''' </summary>
    <Theory>
    <InlineData(SchemaSerializationMode.IncludeSchema)>
    <InlineData(SchemaSerializationMode.ExcludeSchema)>
    Public Sub BinaryFormatter_DataSetComesBackTyped(mode As SchemaSerializationMode)
        Dim ds As DataSet10 = Fill()
        ds.SchemaSerializationMode = mode
        AssertFilled(ThroughBinaryFormatter(ds))
    End Sub

    <Fact>
    Public Sub BinaryFormatter_TypedTableAloneComesBack()
        ' A typed table taken out of a filled set survives the round trip alone and keeps its row.
        Dim back As DataSet10.T_PrestamosDataTable = ThroughBinaryFormatter(Fill().T_Prestamos)
        Assert.Equal("Rayuela", back(0).Nombre_del_Libro)
    End Sub

    ''' <summary>
    ''' Checks a nullable column in order: it starts null and reading it throws
    ''' StrongTypingException. Writing makes it non-null and readable, and the Set...Null method
    ''' makes it null again, after which reading throws once more. Callers pass each row's own
    ''' methods, so one helper serves all four tables.
    ''' </summary>
    Private Shared Sub AssertNullRule(isNull As Func(Of Boolean), setNull As Action, read As Func(Of String), write As Action(Of String))
        Assert.True(isNull())
        Assert.Throws(Of StrongTypingException)(Function() read())
        write("x")
        Assert.False(isNull())
        Assert.Equal("x", read())
        setNull()
        Assert.True(isNull())
        Assert.Throws(Of StrongTypingException)(Function() read())
    End Sub

    <Fact>
    Public Sub NullColumns_ThrowStrongTypingException_AndIsNullAgrees()
        Dim ds As New DataSet10()
        ' Passing Nothing for every parameter leaves each column null, which the helper's first
        ' check relies on.
        Dim alumno As DataSet10.T_AlumnosRow = ds.T_Alumnos.AddT_AlumnosRow(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        AssertNullRule(AddressOf alumno.IsSeccionNull, AddressOf alumno.SetSeccionNull, Function() alumno.Seccion, Sub(v) alumno.Seccion = v)
        ' This row comes from NewT_InventarioRow with nothing set, which shows that an untouched
        ' row's columns also start null.
        Dim libro As DataSet10.T_InventarioRow = ds.T_Inventario.NewT_InventarioRow()
        ds.T_Inventario.AddT_InventarioRow(libro)
        AssertNullRule(AddressOf libro.IsCantidadNull, AddressOf libro.SetCantidadNull, Function() libro.Cantidad, Sub(v) libro.Cantidad = v)
        Dim prestamo As DataSet10.T_PrestamosRow = ds.T_Prestamos.AddT_PrestamosRow(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        AssertNullRule(AddressOf prestamo.IsEntregado_porNull, AddressOf prestamo.SetEntregado_porNull, Function() prestamo.Entregado_por, Sub(v) prestamo.Entregado_por = v)
        Dim entrega As DataSet10.T_EntregasRow = ds.T_Entregas.AddT_EntregasRow(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        AssertNullRule(AddressOf entrega.IsRecibido_porNull, AddressOf entrega.SetRecibido_porNull, Function() entrega.Recibido_por, Sub(v) entrega.Recibido_por = v)
    End Sub

    <Fact>
    Public Sub Values_LongerThan255Characters_AreRefused()
        Dim libro As DataSet10.T_InventarioRow = Fill().T_Inventario(0)
        libro.Nombre_del_Libro = New String("a"c, 255)
        ' 255 characters are accepted and 256 rejected. ThrowsAny allows any ArgumentException
        ' subtype, and the next line shows the rejected set leaves the earlier value in place.
        Assert.ThrowsAny(Of ArgumentException)(Sub() libro.Nombre_del_Libro = New String("a"c, 256))
        Assert.Equal(255, libro.Nombre_del_Libro.Length)
    End Sub

    <Fact>
    Public Sub NumberColumn_IsReadOnly()
        Dim alumno As DataSet10.T_AlumnosRow = Fill().T_Alumnos(0)
        ' No_Registro refuses assignment with ReadOnlyException, and the row keeps the 0 it was
        ' given when added.
        Assert.Throws(Of ReadOnlyException)(Sub() alumno.No_Registro = 9)
        Assert.Equal(0, alumno.No_Registro)
    End Sub

    <Fact>
    Public Sub RemovingATable_LeavesItsTypedPropertyNothing()
        Dim ds As DataSet10 = Fill()
        ' Once a table is removed from Tables, its typed property returns Nothing, while the other
        ' properties still return their tables.
        ds.Tables.Remove("T_Entregas")
        Assert.Null(ds.T_Entregas)
        Assert.Same(ds.Tables("T_Alumnos"), ds.T_Alumnos)
    End Sub

End Class
