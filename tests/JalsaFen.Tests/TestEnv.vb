Imports System.Collections.Concurrent
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>A modal dialog (a MessageBox or a form shown with ShowDialog) that a test answers.</summary>
Public Class Dialog
    Public ReadOnly Form As Form
    Public Sub New(form As Form)
        Me.Form = form
    End Sub
    Public ReadOnly Property Caption As String
        Get
            Return Form.Text
        End Get
    End Property
    ''' <summary>The message of a MessageBox (Mono keeps it in a private field), else the form's caption.</summary>
    Public ReadOnly Property Text As String
        Get
            Dim fld = Form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Return If(fld Is Nothing, Form.Text, CStr(fld.GetValue(Form)))
        End Get
    End Property
    Public Sub Answer(result As DialogResult)
        Form.DialogResult = result
    End Sub
End Class

''' <summary>
''' What the tests share: one UI thread for every form, answers for modal dialogs, the database of
''' the SQL Server stand-in, and the state that a passed start leaves.
''' </summary>
Public Module TestEnv
    Private work As BlockingCollection(Of Action)
    Private uiThread As Thread
    Private ReadOnly answers As New Queue(Of Action(Of Dialog))
    Private ReadOnly seen As New HashSet(Of Form)
    ''' <summary>Dialogs that appeared with no answer queued (each was closed with Cancel).</summary>
    Public ReadOnly Unexpected As New List(Of String)

    Public ReadOnly Property Server As String = If(Environment.GetEnvironmentVariable("JALSAFEN_SQLSERVER"), "127.0.0.1")

    Public Function Cnn(db As String) As String
        Return "Data Source=" & Server & ";User ID=sa;Password=;Initial Catalog=" & db & ";POOLING=FALSE"
    End Function

    ''' <summary>Runs the action on the UI thread and waits for it; its exception is the caller's.</summary>
    Public Sub Ui(action As Action)
        If uiThread Is Nothing Then
            work = New BlockingCollection(Of Action)
            Dim queue = work
            uiThread = New Thread(Sub() UiLoop(queue))
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.IsBackground = True
            uiThread.Start()
        End If
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim ' not disposed: a stuck action may still set it later
        work.Add(Sub()
                     Try
                         action()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
                             f.Dispose()
                         Next
                         answers.Clear()
                         done.Set()
                     End Try
                 End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(2)) Then
            uiThread = Nothing ' the stuck thread is left behind: the next test gets a new one
            Throw New TimeoutException("UI action did not end")
        End If
        If failure IsNot Nothing Then Throw New TargetInvocationException(failure.Message, failure)
    End Sub

    Private Sub UiLoop(queue As BlockingCollection(Of Action))
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, AddressOf AnswerDialogs
        timer.Start()
        For Each action In queue.GetConsumingEnumerable()
            action()
        Next
    End Sub

    ''' <summary>Queues the answer to the next modal dialog that opens.</summary>
    Public Sub Expect(answer As Action(Of Dialog))
        answers.Enqueue(answer)
    End Sub

    ''' <summary>Queues a plain OK (or the given answer) to the next MessageBox and keeps its message in the list.</summary>
    Public Sub ExpectMessage(messages As List(Of String), Optional result As DialogResult = DialogResult.OK)
        Expect(Sub(d)
                   messages.Add(d.Text)
                   d.Answer(result)
               End Sub)
    End Sub

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
            If f.Modal AndAlso f.Visible AndAlso seen.Add(f) Then
                AddHandler f.VisibleChanged, AddressOf Forget
                Dim d As New Dialog(f)
                If answers.Count > 0 Then
                    ' Mono fires no timer again while its Tick runs, so a second timer answers
                    ' the dialogs that this answer opens.
                    Using nested As New Windows.Forms.Timer With {.Interval = 50}
                        AddHandler nested.Tick, AddressOf AnswerDialogs
                        nested.Start()
                        answers.Dequeue()(d)
                    End Using
                Else
                    Unexpected.Add(d.Caption & ": " & d.Text)
                    d.Answer(DialogResult.Cancel)
                End If
                Exit For
            End If
        Next
    End Sub

    ''' <summary>A closed dialog may be shown again (some callers keep one instance): it is answered anew then.</summary>
    Private Sub Forget(sender As Object, e As EventArgs)
        Dim f = CType(sender, Form)
        If Not f.Visible Then
            seen.Remove(f)
            RemoveHandler f.VisibleChanged, AddressOf Forget
        End If
    End Sub

    Public Sub DoEvents()
        For i = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    Private Function Command(db As String, sql As String, values As Object()) As SqlCommand
        Dim cmd As New SqlCommand(sql, New SqlConnection(Cnn(db)))
        For i = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
        Next
        cmd.Connection.Open()
        Return cmd
    End Function

    ''' <summary>Runs a statement; values bind to @p0, @p1, …</summary>
    Public Function Exec(db As String, sql As String, ParamArray values As Object()) As Integer
        Using cmd = Command(db, sql, values)
            Try
                Return cmd.ExecuteNonQuery()
            Finally
                cmd.Connection.Close()
            End Try
        End Using
    End Function

    Public Function Scalar(db As String, sql As String, ParamArray values As Object()) As Object
        Using cmd = Command(db, sql, values)
            Try
                Return cmd.ExecuteScalar()
            Finally
                cmd.Connection.Close()
            End Try
        End Using
    End Function

    Public Function Table(db As String, sql As String, ParamArray values As Object()) As DataTable
        Using cmd = Command(db, sql, values)
            Try
                Dim t As New DataTable
                t.Load(cmd.ExecuteReader())
                Return t
            Finally
                cmd.Connection.Close()
            End Try
        End Using
    End Function

    ''' <summary>Calls a private method of the program's own code, as the program itself would.</summary>
    Public Function CallPrivate(target As Object, name As String, ParamArray args As Object()) As Object
        Dim m = target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Try
            Return m.Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>
    ''' Leaves the state of a start that passed its licence checks and login (jobs.md §1.9): the
    ''' connection strings to the stand-in, the user, every option, the year and month, then the
    ''' main form's own parameter reading. Returns the main form (not shown). Call it on the UI thread.
    ''' </summary>
    Public Function SignIn() As frmAnr_MenuPrincipal
        Unexpected.Clear()
        modSvrSql = Server
        modPswSql = ""
        mVecCnx = StrDup(10, "0")
        modstrBDSEG = "BDSeg" : modstrCnnBDSEG = Cnn("BDSeg")
        modstrBDOpe = "BDOpe" : modstrcnnBDOpe = Cnn("BDOpe")
        modstrBDCnt = "BDCnt" : modstrcnnBDCnt = Cnn("BDCnt")
        modstrBDPdv = "BDPdv" : modstrcnnBDPdv = Cnn("BDPdv")
        modClaveLicencia = "PRUEBA"
        modNombreEmpresa = "EMPRESA DE PRUEBA"
        modClaveUsuario = "0001" : modClaveUsuarioAcceso = "0001"
        modNombreUsuario = "USUARIO DE PRUEBA" : modNombreUsuarioAcceso = "USUARIO DE PRUEBA"
        modOpciones = New String("1"c, 100)
        modAno = CStr(Today.Year)
        modAccesoAutorizado = True
        Dim root = IO.Path.Combine(IO.Path.GetTempPath(), "jalsafen-tests")
        mPathPdf = IO.Path.Combine(root, "Rendimientos", modAno) & IO.Path.DirectorySeparatorChar
        IO.Directory.CreateDirectory(mPathPdf)
        modPathInsumos = IO.Path.Combine(root, "Insumos")
        Dim menu As New frmAnr_MenuPrincipal
        For Each name In {"Leer_Parametros", "Nombre_Mes", "Calcular_UltDia", "Conexion_a_Contabilidad"}
            CallPrivate(menu, name)
        Next
        Return menu
    End Function
End Module
