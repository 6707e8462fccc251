' Form1 under the test host, whose Application.ExecutablePath is the host's: Form1_Load would find no
' robocopy.exe and end the run, so the test hands Form1 the stand-in's path in the field that Form1_Load fills.
Friend Class Form1DePrueba
    Inherits Form1

    ''' <summary>
    ''' Because MyBase.OnLoad is not called, the Load event is never raised, so no Load handler of
    ''' Form1 runs; only the path field is set.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Dim robocopy As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "robocopy.exe")
        ' The field is looked up on Form1 rather than on this class because GetField does not
        ' return a base class's private fields.
        GetType(Form1).GetField("rutaRoboCopy", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Me, robocopy)
    End Sub
End Class

Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each Fact, so each test gets its own random temporary folder
    ''' and its own form.
    ''' </summary>
    Private ReadOnly carpeta As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Private ReadOnly origen As String = IO.Path.Combine(carpeta, "origen")
    Private ReadOnly destino As String = IO.Path.Combine(carpeta, "destino")
    Private ReadOnly form As New Form1DePrueba

    ''' <summary>
    ''' The source gets a.txt and sub\b.txt, and the destination folder is not created, so the copy
    ''' must create it; Show runs OnLoad before any test code.
    ''' </summary>
    Public Sub New()
        IO.Directory.CreateDirectory(IO.Path.Combine(origen, "sub"))
        IO.File.WriteAllText(IO.Path.Combine(origen, "a.txt"), "uno")
        IO.File.WriteAllText(IO.Path.Combine(origen, "sub", "b.txt"), "dos")
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        ' The form is closed before the recursive delete, which removes the source and destination
        ' trees together.
        IO.Directory.Delete(carpeta, True)
    End Sub

    ' Lets the window work until the condition holds.
    Private Sub EsperarA(ByVal condicion As Func(Of Boolean))
        ' The 30-second limit keeps a stuck run from hanging the test run. The Assert after the
        ' loop fails the test if the condition never held. DoEvents lets the form handle its
        ' pending messages on this thread meanwhile.
        Dim limite As Date = Date.Now.AddSeconds(30)
        Do Until condicion() OrElse Date.Now > limite
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.True(condicion())
    End Sub

    Private Function Campo(Of T)(ByVal nombre As String) As T
        Return CType(GetType(Form1).GetField(nombre, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), T)
    End Function

    Private Function Lista() As String()
        Return form.ListBox1.Items.Cast(Of String).ToArray()
    End Function

    Private Sub Iniciar(ByVal desde As String)
        form.tbOrigen.Text = desde
        form.tbDestino.Text = destino
        form.btCopiar.PerformClick()
    End Sub

    Private Sub Copiar(ByVal desde As String)
        Iniciar(desde)
        ' The button's text returning to "Copiar" is what these tests treat as the end of a run.
        EsperarA(Function() form.btCopiar.Text = "Copiar")
    End Sub

    Private Sub AssertControlesDevueltos()
        Assert.Equal("Copiar", form.btCopiar.Text)
        Assert.False(form.ProgressBar1.Visible)
        Assert.True(form.tbOrigen.Enabled AndAlso form.tbDestino.Enabled AndAlso form.btExaminarOrigen.Enabled AndAlso form.btExaminarDestino.Enabled)
        Assert.True(form.gbOpcionesError.Enabled AndAlso form.gbOpcionesPermisos.Enabled)
    End Sub

    <Fact>
    Public Sub Inicio_LaVentanaTieneTituloEIcono()
        Using ventana As New Form1
            Assert.Equal("roboCAUpy", ventana.Text)
            Assert.NotNull(ventana.Icon)
        End Using
    End Sub

    ' Types a name that does not exist into the dialog that "Examinar" opens, and accepts it.
    Private Sub Examinar(ByVal boton As Button, ByVal nombre As String)
        ' PerformClick blocks while the modal dialog runs its own message loop, so the timer must
        ' be started first; its Tick still fires inside that loop, and Stop makes it act only
        ' once.
        Dim reloj As New Timer With {.Interval = 200}
        AddHandler reloj.Tick, Sub()
                                   reloj.Stop()
                                   ' The handler takes the last form in Application.OpenForms to
                                   ' be the dialog.
                                   Dim dialogo As Form = Application.OpenForms.Cast(Of Form).Last()
                                   Controles(dialogo).OfType(Of ComboBox).First(Function(c) c.Text = "Todos las carpetas y archivos").Text = nombre
                                   CType(dialogo.AcceptButton, Button).PerformClick()
                               End Sub
        reloj.Start()
        boton.PerformClick()
    End Sub

    Private Shared Function Controles(ByVal padre As Control) As IEnumerable(Of Control)
        ' The result is depth-first, with each control listed before its children, so nested
        ' controls such as the combo box are found.
        Return padre.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Controles(c)))
    End Function

    <Fact>
    Public Sub Examinar_PoneLaCarpetaDelNombreElegido()
        ' A name that does not exist yields its folder: origen\sub\nuevo gives origen\sub, and
        ' carpeta\nuevo gives carpeta.
        Examinar(form.btExaminarOrigen, IO.Path.Combine(origen, "sub", "nuevo"))
        Assert.Equal(IO.Path.Combine(origen, "sub"), form.tbOrigen.Text)
        Examinar(form.btExaminarDestino, IO.Path.Combine(carpeta, "nuevo"))
        Assert.Equal(carpeta, form.tbDestino.Text)
    End Sub

    <Fact>
    Public Sub Copiar_CopiaLaCarpetaYMuestraElProgreso()
        ' These 100 files plus b.txt make the 101 files checked in destino\sub.
        For i As Integer = 1 To 100 ' Enough for the list to scroll many times.
            IO.File.WriteAllText(IO.Path.Combine(origen, "sub", i & ".txt"), "")
        Next
        IO.File.WriteAllText(IO.Path.Combine(origen, "50%.txt"), "") ' A "%" that is no progress.
        Iniciar(origen)
        ' These checks run before any wait, so they test the form's state while the copy is still
        ' running.
        Assert.Equal("Parar", form.btCopiar.Text)
        Assert.True(form.ProgressBar1.Visible AndAlso form.ListBox1.Visible)
        Assert.False(form.tbOrigen.Enabled OrElse form.gbOpcionesError.Enabled OrElse form.gbOpcionesPermisos.Enabled)
        Assert.Equal(form.MaximumSize.Height, form.Height)
        EsperarA(Function() form.btCopiar.Text = "Copiar")

        Assert.Equal("uno", IO.File.ReadAllText(IO.Path.Combine(destino, "a.txt")))
        Assert.Equal("dos", IO.File.ReadAllText(IO.Path.Combine(destino, "sub", "b.txt")))
        Assert.Equal(101, IO.Directory.GetFiles(IO.Path.Combine(destino, "sub")).Length)
        Assert.True(IO.File.Exists(IO.Path.Combine(destino, "50%.txt")))
        ' The expected entry starts with the file's final "100%" and ends with the file's own tab
        ' and name.
        Assert.Contains(Lista(), Function(l) l.StartsWith("100%") AndAlso l.EndsWith(vbTab & "a.txt"))
        Assert.Contains(Lista(), Function(l) l.StartsWith("100%") AndAlso l.EndsWith(vbTab & "b.txt"))
        AssertControlesDevueltos()
    End Sub

    <Fact>
    Public Sub Permisos_ConSecSeMantienenYSinElSonNuevos()
        ' The source is limited to owner read and write by the property setter before either copy
        ' runs.
        Dim soloElDueno = Mono.Unix.FileAccessPermissions.UserRead Or Mono.Unix.FileAccessPermissions.UserWrite
        Dim original As New Mono.Unix.UnixFileInfo(IO.Path.Combine(origen, "a.txt")) With {.FileAccessPermissions = soloElDueno}
        Dim copia As New Mono.Unix.UnixFileInfo(IO.Path.Combine(destino, "a.txt"))

        form.rbMantener.Checked = True
        Copiar(origen)
        copia.Refresh()
        Assert.Equal(soloElDueno, copia.FileAccessPermissions)

        ' The destination is deleted so that the second run copies a.txt again instead of skipping
        ' a same-size, same-time copy.
        IO.Directory.Delete(destino, True)
        form.rbNuevos.Checked = True
        Copiar(origen)
        copia.Refresh()
        ' Without /SEC the new file gets whatever default permissions the system gives it, so the
        ' test checks only that these differ from the source's.
        Assert.NotEqual(soloElDueno, copia.FileAccessPermissions)
    End Sub

    <Fact>
    Public Sub Reintentos_UnaCopiaImposibleSeReintentaYFalla()
        ' A folder named a.txt at the destination makes every attempt to create that file throw.
        IO.Directory.CreateDirectory(IO.Path.Combine(destino, "a.txt"))
        form.nUDReintentar.Value = 2
        form.nUDSegundos.Value = 0
        Copiar(origen)
        ' With 2 retries there are 3 attempts: 3 errors and 2 waits. The Archivos row ending in "
        ' 1" is one failed file.
        Assert.Equal(3, Lista().Count(Function(l) l.StartsWith("ERROR al copiar")))
        Assert.Equal(2, Lista().Count(Function(l) l.StartsWith("Esperando 0 segundos")))
        Assert.Contains(Lista(), Function(l) l.StartsWith("  Archivos :") AndAlso l.EndsWith(" 1"))
        AssertControlesDevueltos()
    End Sub

    <Fact>
    Public Sub Parar_TerminaRobocopyYDevuelveLosControles()
        IO.Directory.CreateDirectory(IO.Path.Combine(destino, "a.txt"))
        ' The 60-second wait keeps robocopy sleeping after a failed attempt, so the click on Parar
        ' arrives while the copy is still running.
        form.nUDSegundos.Value = 60
        Iniciar(origen)
        ' The stop click is made only after the first "Esperando" line appears, so the process is
        ' known to be sleeping at that point.
        EsperarA(Function() Lista().Any(Function(l) l.StartsWith("Esperando")))
        form.btCopiar.PerformClick()
        AssertControlesDevueltos()
        ' Form1's reading thread ends when robocopy's output closes.
        EsperarA(Function() Not Campo(Of Threading.Thread)("hilo").IsAlive)
        ' The process has exited, which shows that stopping ended robocopy.
        Assert.True(Campo(Of Process)("proceso").HasExited)
    End Sub

    <Fact>
    Public Sub OrigenErroneo_MuestraElErrorDeRobocopy()
        ' An empty source is not an existing folder, so the run ends with robocopy's error line
        ' and returns the controls.
        Copiar("")
        Assert.Contains(Lista(), Function(l) l.StartsWith("ERROR: no existe la carpeta de origen"))
        AssertControlesDevueltos()
        ' A drive root reaches robocopy whole, not as "C:", that drive's current folder.
        Copiar("C:\")
        Assert.Contains("ERROR: no existe la carpeta de origen ""C:\""", Lista())
    End Sub
End Class
