''' <summary>
''' Builds one row in each of the four DataSet10 tables and writes the set, with its schema, to an
''' XML file. It then reads that file into a fresh DataSet10 and prints each table's name, row count
''' and values. The T_Prestamos and T_Entregas rows are filled from the T_Alumnos and T_Inventario
''' rows, which are looked up again by the No_Registro keys that the Add calls returned.
''' </summary>
Module Program
    Sub Main(args As String())
        ' The first command-line argument, when present, is the output path; otherwise a fixed
        ' file in the temp folder is used and overwritten on every run.
        Dim path As String = If(args.Length > 0, args(0), IO.Path.Combine(IO.Path.GetTempPath(), "BookProvider.xml"))
        Dim ds As New DataSet10()

        Dim numeroAlumno As Integer = ds.T_Alumnos.AddT_AlumnosRow("2026", "Ana Torres", "RNE-1001", "Bachillerato", "3", "A", "Bibliotecaria", "2026-03-02").No_Registro
        Dim numeroLibro As Integer = ds.T_Inventario.AddT_InventarioRow("2026", "Cien años de soledad", "G. García Márquez", "Sudamericana", "4", "Literatura", "LIB-042", "Bachillerato", "3", "A", "Bibliotecaria", "2026-03-02").No_Registro

        Dim alumno As DataSet10.T_AlumnosRow = ds.T_Alumnos.FindByNo_Registro(numeroAlumno)
        Dim libro As DataSet10.T_InventarioRow = ds.T_Inventario.FindByNo_Registro(numeroLibro)
        ' AddT_EntregasRow takes RNE_del_Alumno after Seccion, whereas AddT_PrestamosRow takes it
        ' right after the name, so the two calls pass the same values in different orders.
        ds.T_Prestamos.AddT_PrestamosRow(alumno.Anio_Electivo, alumno.Nombre_del_Alumno, alumno.RNE_del_Alumno, alumno.Modalidad, alumno.Curso, alumno.Seccion,
                                         libro.Codigo_del_Libro, libro.Nombre_del_Libro, libro.Nombre_del_Autor, libro.Editorial, libro.Materia, "Bibliotecaria", "2026-03-10")
        ds.T_Entregas.AddT_EntregasRow(alumno.Anio_Electivo, alumno.Nombre_del_Alumno, alumno.Modalidad, alumno.Curso, alumno.Seccion, alumno.RNE_del_Alumno,
                                       libro.Codigo_del_Libro, libro.Nombre_del_Libro, libro.Nombre_del_Autor, libro.Editorial, libro.Materia, "Bibliotecaria", "2026-03-24")

        ds.WriteXml(path, XmlWriteMode.WriteSchema)
        Dim leido As New DataSet10()
        leido.ReadXml(path)
        Console.WriteLine("Written and read back: " & path)
        For Each tabla As DataTable In leido.Tables
            Console.WriteLine(tabla.TableName & " (" & tabla.Rows.Count & ")")
            For Each fila As DataRow In tabla.Rows
                Console.WriteLine("  " & String.Join(" | ", fila.ItemArray))
            Next
        Next
    End Sub
End Module
