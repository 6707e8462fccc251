Public Class Form1

    Private rutaRoboCopy As String
    Private proceso As New Process

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#Region "Declarar procedimientos"
    Private Sub EjecutarRoboCopy()
        ListBox1.Items.Clear()
        ListBox1.Visible = True
        ProgressBar1.Visible = True
        gbOpcionesError.Enabled = False
        gbOpcionesPermisos.Enabled = False

        btCopiar.Text = "Parar"

        btExaminarOrigen.Enabled = False
        btExaminarDestino.Enabled = False
        tbOrigen.Enabled = False
        tbDestino.Enabled = False

        Me.Size = New System.Drawing.Size(Me.Size.Width, Me.MaximumSize.Height)

        Me.proceso.StartInfo.FileName = Me.rutaRoboCopy
        ' A trailing backslash would escape the closing quote, so it is written doubled: a drive root
        ' such as C:\ keeps its backslash. /E includes subfolders, /R is the retry count, /W the wait in seconds.
        Me.proceso.StartInfo.Arguments = """" + Me.tbOrigen.Text.TrimEnd("\"c) + If(Me.tbOrigen.Text.EndsWith("\"), "\\", "") + """ """ + Me.tbDestino.Text.TrimEnd("\"c) + If(Me.tbDestino.Text.EndsWith("\"), "\\", "") + """ /E /R:" & Me.nUDReintentar.Value & " /W:" & Me.nUDSegundos.Value
        ' /SEC copies the original permissions.
        If Not Me.rbNuevos.Checked Then
            Me.proceso.StartInfo.Arguments += " /SEC"
        End If

        Me.proceso.StartInfo.RedirectStandardOutput = True
        ' Redirecting output requires UseShellExecute False.
        Me.proceso.StartInfo.UseShellExecute = False
        Me.proceso.StartInfo.CreateNoWindow = True
        Me.proceso.Start()

        Try
            ' On the first run hilo is Nothing; the exception is swallowed.
            If Me.hilo.IsAlive Then
                Me.hilo.Abort()
            End If

        Catch er As Exception 'Si hay una excepción es que el proceso no estaba en ejecución.

        End Try
        Me.hilo = New System.Threading.Thread(AddressOf comprobar_robocopy)
        Me.hilo.Start()
    End Sub
    Dim hilo As System.Threading.Thread

    Public Sub comprobar_robocopy()
        Dim str As String = "algo"
        ' This runs on the worker thread: the list is changed on the window's thread.
        Me.Invoke(New MethodInvoker(Sub() ListBox1.TopIndex = ListBox1.Items.Count))
        Dim st, temp As String


        With Me.proceso.StandardOutput

            Do Until st = "-1"
                ' Read below took the first character of the next line to detect the end of
                ' output. Its code is turned back into a character and put before ReadLine.
                ' Example: Read returns 72, st is "72", and ChrW(72) is "H".
                str = ChrW(CInt(st)) & .ReadLine

                ' The list is changed on the window's own thread: under Mono, a control changed from
                ' this thread can hang both threads.
                Me.Invoke(New MethodInvoker(Sub()
                    If str.Contains("%") Then 'Diferentes comportamientos según estemos actualizando lista o progreso... 
                        ' InStr is 1-based, so Substring(0, pos - 1) is the number alone, e.g. "45"
                        ' from "45%". Only a number above 0 is treated as progress.
                        If IsNumeric(str.Substring(0, InStr(str, "%") - 1)) AndAlso (CDbl(str.Substring(0, InStr(str, "%") - 1)) > 0) Then 'Convertir a número, si se puede.
                            ' Needs at least two items. Everything up to the first "%" is dropped from
                            ' the item before last.
                            temp = CStr(ListBox1.Items.Item(ListBox1.Items.Count - 2))
                            temp = temp.Remove(0, InStr(temp, "%")) 'Eliminamos el valor actual
                            If Not InStr(CStr(Me.ListBox1.Items.Item(ListBox1.Items.Count - 1)), "%") > 0 Then
                                ' The new percentage goes in front of the last item, replacing an
                                ' older one if present.
                                Me.ListBox1.Items(ListBox1.Items.Count - 1) = str.Substring(0, InStr(str, "%")) & Me.ListBox1.Items.Item(ListBox1.Items.Count - 1)
                            Else
                                Me.ListBox1.Items(ListBox1.Items.Count - 1) = str.Substring(0, InStr(str, "%")) + temp 'el %
                            End If
                        Else
                            Me.ListBox1.Items.Add(str) 'Droppear valores con % que no empiezan con numero. 
                        End If
                    Else
                        Me.ListBox1.Items.Add(str) 'El compoertamiento por defecto es agregar items.
                    End If
                    Me.ListBox1.SelectedIndex = ListBox1.Items.Count - 1
                End Sub))
                ' Read returns -1 at end of stream, which ends the loop. Killing the process from
                ' btCopiar_Click also ends it here.
                st = CStr(.Read())
            Loop
        End With
        Me.Invoke(New restablecer_controlesCallBack(AddressOf restablecer_controles))
    End Sub

    Private Sub restablecer_controles()
        ProgressBar1.Visible = False
        gbOpcionesError.Enabled = True
        btExaminarOrigen.Enabled = True
        btExaminarDestino.Enabled = True
        tbOrigen.Enabled = True
        tbDestino.Enabled = True
        ProgressBar1.Visible = False
        gbOpcionesPermisos.Enabled = True
        btCopiar.Text = "Copiar"
    End Sub

    Public Delegate Sub restablecer_controlesCallBack()
#End Region
#Region "Define botones"
    Private Sub btCopiar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btCopiar.Click
        'Hay dos estados de programa, para el primero inicia procesos, en el segundo detiene los procesos en progreso.

        If btCopiar.Text = "Copiar" Then
            Me.EjecutarRoboCopy()
        Else
            If Not Me.proceso.HasExited Then Me.proceso.Kill()
            Me.restablecer_controles()

        End If

    End Sub

    Private Sub btExaminarOrigen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btExaminarOrigen.Click
        ' Only the folder of the chosen name is used; the file need not exist.
        If Me.oFDOrigen.ShowDialog = DialogResult.OK Then tbOrigen.Text = IO.Path.GetDirectoryName(oFDOrigen.FileName)
    End Sub

    Private Sub btExaminarDestino_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btExaminarDestino.Click
        If Me.oFDDestino.ShowDialog = DialogResult.OK Then tbDestino.Text = IO.Path.GetDirectoryName(oFDDestino.FileName)
    End Sub
#End Region

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Searched in this order; if none is found the program ends.
        If IO.File.Exists(Environment.SystemDirectory & "\robocopy.exe") Then 'XP, Vista y 2003 Server.
            Me.rutaRoboCopy = System.Environment.SystemDirectory & "\robocopy.exe"
        ElseIf IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Windows Resource Kits\Tools\robocopy.exe") Then '2000
            Me.rutaRoboCopy = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) + "\Windows Resource Kits\Tools\robocopy.exe"
        ElseIf IO.File.Exists(IO.Path.GetDirectoryName(Application.ExecutablePath) & "\robocopy.exe") Then
            Me.rutaRoboCopy = IO.Path.GetDirectoryName(Application.ExecutablePath) & "\robocopy.exe"
        Else 'ELSE para eventual buscador de robocopy
            MsgBox("No se ha encontrado robocopy.exe, asegurese de tenerlo instalado o una copia en el directorio local.")
            End
        End If

        'Permitir asignar resultados a propiedades de otros hilos. 
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
    End Sub

    Private Sub lbBlog_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbBlog.LinkClicked
        Process.Start("http://www.sitio-proyecto.example/?proyecto=robocaupy")
    End Sub
End Class
