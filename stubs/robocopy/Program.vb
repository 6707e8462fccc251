' Stand-in for Windows' robocopy.exe, which this machine lacks (not Microsoft's program). It does what
' Form1 asks of it, robocopy "<origen>" "<destino>" /E /R:<n> /W:<s> [/SEC], for real, and prints its
' output in the form Form1.comprobar_robocopy reads: each copied file's line, then its progress as
' percentages, each ended by a carriage return. No other "%" is printed, but for one in a name.
Module Program

    Function Main(ByVal args As String()) As Integer
        Dim origen As String = args(0)
        Dim destino As String = args(1)
        ' A missing /R: or /W: leaves 0 retries and 0 seconds here, whereas robocopy defaults to
        ' 1,000,000 retries and a 30-second wait.
        Dim reintentos, espera As Integer
        Dim sec As Boolean
        Console.Out.NewLine = vbCrLf ' Como el de Windows: Form1 lee así las líneas vacías.
        For Each opcion As String In args.Skip(2)
            If opcion.StartsWith("/R:") Then reintentos = CInt(opcion.Substring(3))
            If opcion.StartsWith("/W:") Then espera = CInt(opcion.Substring(3))
            If opcion = "/SEC" Then sec = True
        Next

        Console.WriteLine()
        Console.WriteLine("   Origen : " & origen)
        Console.WriteLine("  Destino : " & destino)
        Console.WriteLine(" Opciones : " & String.Join(" ", args.Skip(2)))
        Console.WriteLine()
        If Not IO.Directory.Exists(origen) Then
            Console.WriteLine("ERROR: no existe la carpeta de origen """ & origen & """")
            Return 16
        End If

        ' (0) carpetas, (1) archivos; en cada una: total, copiados, omitidos, fallidos.
        Dim cuenta(1, 3) As Integer
        Dim carpetas = {origen}.Concat(IO.Directory.GetDirectories(origen, "*", IO.SearchOption.AllDirectories))
        For Each carpeta As String In carpetas
            Dim carpetaDestino As String = IO.Path.Combine(destino, carpeta.Substring(origen.Length).TrimStart("/"c, "\"c))
            Dim archivos() As String = IO.Directory.GetFiles(carpeta)
            cuenta(0, 0) += 1
            cuenta(0, If(IO.Directory.Exists(carpetaDestino), 2, 1)) += 1
            IO.Directory.CreateDirectory(carpetaDestino)
            Console.WriteLine(vbTab & archivos.Length.ToString.PadLeft(10) & vbTab & carpetaDestino)

            For Each archivo As String In archivos
                Dim info As New IO.FileInfo(archivo)
                Dim copia As New IO.FileInfo(IO.Path.Combine(carpetaDestino, info.Name))
                cuenta(1, 0) += 1
                If copia.Exists AndAlso copia.Length = info.Length AndAlso copia.LastWriteTimeUtc = info.LastWriteTimeUtc Then
                    cuenta(1, 2) += 1
                    Continue For
                End If
                For intento As Integer = 0 To reintentos
                    Console.WriteLine(vbTab & vbTab & vbTab & info.Length.ToString.PadLeft(10) & vbTab & info.Name)
                    Try
                        Copiar(info, copia.FullName, sec)
                        cuenta(1, 1) += 1
                        Exit For
                    Catch ex As Exception
                        Console.WriteLine("ERROR al copiar """ & copia.FullName & """: " & ex.Message)
                        If intento = reintentos Then
                            Console.WriteLine("ERROR: se han agotado los " & reintentos & " reintentos.")
                            cuenta(1, 3) += 1
                        Else
                            Console.WriteLine("Esperando " & espera & " segundos... Reintentando")
                            Threading.Thread.Sleep(espera * 1000)
                        End If
                    End Try
                Next
            Next
        Next

        Console.WriteLine()
        Console.WriteLine("               Total    Copiados   Omitidos   Fallidos")
        For fila As Integer = 0 To 1
            Console.Write(If(fila = 0, "  Carpetas :", "  Archivos :"))
            For columna As Integer = 0 To 3
                Console.Write(" " & cuenta(fila, columna).ToString.PadLeft(10))
            Next
            Console.WriteLine()
        Next
        ' This returns 0 even when files were copied, unlike robocopy, which returns 1 then; 8 for
        ' failed files and 16 for a missing source keep robocopy's meanings.
        Return If(cuenta(1, 3) > 0, 8, 0)
    End Function

    ' Copia los datos y la fecha de modificación; con /SEC, también los permisos del original.
    Private Sub Copiar(ByVal info As IO.FileInfo, ByVal destino As String, ByVal sec As Boolean)
        Using lector As IO.FileStream = info.OpenRead(), escritor As New IO.FileStream(destino, IO.FileMode.Create)
            Dim bloque(65535) As Byte
            Dim escritos As Long = 0
            Dim mostrado As Long = 0
            Console.Write("  0%" & vbCr)
            Dim leidos As Integer = lector.Read(bloque, 0, bloque.Length)
            Do While leidos > 0
                escritor.Write(bloque, 0, leidos)
                escritos += leidos
                If escritos * 100 \ info.Length > mostrado AndAlso escritos < info.Length Then
                    mostrado = escritos * 100 \ info.Length
                    Console.Write(mostrado.ToString.PadLeft(3) & "%" & vbCr)
                End If
                leidos = lector.Read(bloque, 0, bloque.Length)
            Loop
        End Using
        IO.File.SetLastWriteTimeUtc(destino, info.LastWriteTimeUtc)
        If sec Then
            ' Here /SEC copies only the Unix permission bits through Mono.Posix, whereas
            ' robocopy's /SEC copies NTFS security.
            Dim permisos As New Mono.Unix.UnixFileInfo(destino)
            permisos.FileAccessPermissions = New Mono.Unix.UnixFileInfo(info.FullName).FileAccessPermissions
        End If
        Console.Write("100%" & vbCr)
    End Sub

End Module
