''' <summary>
''' The start (frmAnr_MenuPrincipal's Load and Closed) and its dialogs: login, operating year,
''' month, parameters, closing the session with its security-log row, and the licence refusal.
''' </summary>
Public Class StartTests

    ''' <summary>Clicks a button of a modal dialog once its own message loop runs.</summary>
    Private Sub ClickLater(f As Form, b As Button)
        ' BeginInvoke posts the click to the dialog's own message loop, so it runs after the
        ' answer returns instead of inside the timer's Tick.
        f.BeginInvoke(New Action(Sub() b.PerformClick()))
    End Sub

    <Fact>
    Public Sub LoginRefusesAWrongPasswordAndAcceptsTheRightOne()
        ' The insert starts from no user 9051, whatever an earlier run left behind.
        TestEnv.Exec("BDSeg", "DELETE FROM SegUsuarios WHERE SegUsuarios_Clave = @p0", "9051")
        ' The values bind to @p0..@p2 in turn: the user key, the name and the password "clave51".
        TestEnv.Exec("BDSeg", "INSERT INTO SegUsuarios VALUES (@p0, @p1, @p2)", "9051", "USUARIO ACCESO", "clave51")
        Dim msgs As New List(Of String)
        Dim afterWrong As String = Nothing
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       ' SignIn sets the user keys to "0001", so they are cleared here; the final
                       ' asserts then see only what the login dialog set.
                       modPassword = Nothing : modClaveUsuario = Nothing : modClaveUsuarioAcceso = Nothing : modNombreUsuarioAcceso = Nothing
                       Dim f As New frmAnr_Acceso
                       TestEnv.Expect(Sub(d)
                                          f.txtUsu.Text = "9051" : f.txtPsw.Text = "mala"
                                          ' Both clicks run in one posted action. The wrong
                                          ' click's message box opens in between and is answered
                                          ' by the ExpectMessage queued after this answer.
                                          f.BeginInvoke(New Action(Sub()
                                                                       f.btnAceptar.PerformClick()
                                                                       ' "False/True" records that the refused click set
                                                                       ' modPassword to False and left the dialog visible.
                                                                       afterWrong = modPassword & "/" & f.Visible
                                                                       f.txtPsw.Text = "clave51"
                                                                       f.btnAceptar.PerformClick()
                                                                   End Sub))
                                      End Sub)
                       ' This is queued second because the login dialog opens first and takes the
                       ' first answer.
                       TestEnv.ExpectMessage(msgs)
                       f.ShowDialog()
                   End Sub)
        Assert.Equal("False/True", afterWrong)
        ' There is exactly one message: the accepted click shows none.
        Assert.Equal({"Usuario o contraseña incorrectos."}, msgs.ToArray())
        Assert.True(CBool(modPassword))
        Assert.Equal({"9051", "9051", "USUARIO ACCESO"}, {modClaveUsuario, modClaveUsuarioAcceso, modNombreUsuarioAcceso})
    End Sub

    <Fact>
    Public Sub ChoosingTheYearPointsTheDatabasesAtIt()
        Dim anos As String() = Nothing
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       ' The year vector holds only "2023", starting at position 89. The combo
                       ' lists the current year first and then 2023.
                       modVectorAnos = Space(88) & "2023" & Space(108)
                       modAno = CStr(Today.Year)
                       ' The database names carry the current year as their suffix, so the assert
                       ' shows that choosing 2023 replaces it.
                       modstrBDOpe = "BDOpe_PRUEBA_" & modAno : modstrBDCnt = "BDCnt_PRUEBA_" & modAno
                       Dim f As New frmAnr_AnoOperacion
                       TestEnv.Expect(Sub(d)
                                          ' The items are read inside the answer, while the dialog
                                          ' is shown with its combo filled.
                                          anos = f.cboAno.Items.Cast(Of String).ToArray()
                                          f.cboAno.SelectedItem = "2023"
                                          ClickLater(f, f.btnAceptar)
                                      End Sub)
                       f.ShowDialog()
                   End Sub)
        Assert.Equal({CStr(Today.Year), "2023"}, anos)
        Assert.Equal({"2023", "BDOpe_PRUEBA_2023", "BDCnt_PRUEBA_2023"}, {modAno, modstrBDOpe, modstrBDCnt})
    End Sub

    <Fact>
    Public Sub DefiningThePeriodStoresTheMonth()
        ' The stored month is kept so that Finally can put it back.
        Dim before = TestEnv.Scalar("BDOpe", "SELECT OpePrm_MesOpe FROM OpePrm WHERE OpePrm_Cve = '0001'")
        Dim label As String = Nothing
        Try
            ' Starting from "01" makes the change to March visible.
            TestEnv.Exec("BDOpe", "UPDATE OpePrm SET OpePrm_MesOpe = '01' WHERE OpePrm_Cve = '0001'")
            TestEnv.Ui(Sub()
                           Dim menu = TestEnv.SignIn()
                           ' No form is created here: the menu item opens frmAnr_ManPeriodo
                           ' modally, and the answer takes it from d.Form.
                           TestEnv.Expect(Sub(d)
                                              Dim f = CType(d.Form, frmAnr_ManPeriodo)
                                              ' Index 2 is the third month. It is expected back as
                                              ' "03", "Marzo" and last day 31.
                                              f.cboMes.SelectedIndex = 2
                                              ClickLater(f, f.btnAceptar)
                                          End Sub)
                           menu.DefinirPeriodoToolStripMenuItem.PerformClick()
                           ' The label is read after PerformClick returns, that is, after the
                           ' dialog has closed.
                           label = menu.lblNomMes.Text
                       End Sub)
            Assert.Equal("03", TestEnv.Scalar("BDOpe", "SELECT OpePrm_MesOpe FROM OpePrm WHERE OpePrm_Cve = '0001'"))
            Assert.Equal({"03", "Marzo", "Marzo", "31"}, {modMesOpe, modNomMes, label, modDia})
        Finally
            ' If the kept value was null, Command binds DBNull in its place.
            TestEnv.Exec("BDOpe", "UPDATE OpePrm SET OpePrm_MesOpe = @p0 WHERE OpePrm_Cve = '0001'", before)
        End Try
    End Sub

    <Fact>
    Public Sub EditingTheParametersRefusesAnInvertedWindowAndStoresTheValues()
        ' The first parameter row's four columns are kept for the restore in Finally.
        Dim before = TestEnv.Table("BDOpe", "SELECT OpePrm_Tca, OpePrm_AlmCom, OpePrm_FecCon1, OpePrm_FecCon2 FROM OpePrm WHERE OpePrm_Cve = '0001'").Rows(0)
        Dim msgs As New List(Of String)
        Try
            TestEnv.Ui(Sub()
                           Dim menu = TestEnv.SignIn()
                           TestEnv.Expect(Sub(d)
                                              Dim f = CType(d.Form, frmAnr_ManParametros)
                                              f.txtTca.Text = "19.5"
                                              f.txtAlmCom.Text = "2"
                                              ' The window is inverted, with January 31 before
                                              ' January 1, so the first Grabar is refused with a
                                              ' message.
                                              f.dtpFecCon1.Value = #1/31/2026# : f.dtpFecCon2.Value = #1/1/2026#
                                              ' Both saves run from the dialog's loop. The
                                              ' refusal's message box is answered by the
                                              ' ExpectMessage queued after this answer.
                                              f.BeginInvoke(New Action(Sub()
                                                                           f.btnGrabar.PerformClick()
                                                                           ' An end of December 31 makes the window valid, so
                                                                           ' the second Grabar stores the values.
                                                                           f.dtpFecCon2.Value = #12/31/2026#
                                                                           f.btnGrabar.PerformClick()
                                                                       End Sub))
                                          End Sub)
                           TestEnv.ExpectMessage(msgs)
                           menu.ParámetrosToolStripMenuItem.PerformClick()
                       End Sub)
            Assert.Equal({"La fecha inicial del período contable es mayor que la final."}, msgs.ToArray())
            Dim row = TestEnv.Table("BDOpe", "SELECT OpePrm_Tca, OpePrm_AlmCom, OpePrm_FecCon1, OpePrm_FecCon2 FROM OpePrm WHERE OpePrm_Cve = '0001'").Rows(0)
            ' The typed "2" comes back as "002"; the column is trimmed before the comparison.
            Assert.Equal({19.5, "002", #1/31/2026#, #12/31/2026#}, {CDbl(row(0)), CStr(row(1)).Trim, CDate(row(2)), CDate(row(3))})
            Assert.Equal({19.5, "002", #1/31/2026#, #12/31/2026#}, {CDbl(modTca), modAlmCom, mdatConFec1, mdatConFec2})
        Finally
            TestEnv.Exec("BDOpe", "UPDATE OpePrm SET OpePrm_Tca = @p0, OpePrm_AlmCom = @p1, OpePrm_FecCon1 = @p2, OpePrm_FecCon2 = @p3 WHERE OpePrm_Cve = '0001'", before(0), before(1), before(2), before(3))
        End Try
    End Sub

    <Fact>
    Public Sub ClosingTheSessionLogsTheExit()
        ' Earlier log rows for 9052 are removed so that exactly one row is expected.
        TestEnv.Exec("BDSeg", "DELETE FROM SegSeguridad WHERE SegSeguridad_NumeroUsuario = @p0", "9052")
        TestEnv.Ui(Sub()
                       Dim menu = TestEnv.SignIn()
                       ' The trailing spaces of the name are absent from the logged name the test
                       ' expects.
                       modClaveUsuarioAcceso = "9052" : modNombreUsuarioAcceso = "USUARIO CIERRE  "
                       ' mCerSes starts at 0; answering Sí is expected to leave it at 1.
                       mCerSes = 0
                       TestEnv.Expect(Sub(d)
                                          Dim f = CType(d.Form, frmAnr_CerrarSesion)
                                          ClickLater(f, f.btnSi)
                                      End Sub)
                       ' The Closed handler is invoked directly by reflection; the menu is never
                       ' shown.
                       TestEnv.CallPrivate(menu, "frmCom_MenuPrincipal_Closed", menu, EventArgs.Empty)
                   End Sub)
        Assert.Equal(1, mCerSes)
        Dim log = TestEnv.Table("BDSeg", "SELECT SegSeguridad_NombreUsuario, SegSeguridad_Tipo, SegSeguridad_Actividad, SegSeguridad_Fecha FROM SegSeguridad WHERE SegSeguridad_NumeroUsuario = @p0", "9052")
        Assert.Equal(1, log.Rows.Count)
        Assert.Equal({"USUARIO CIERRE", "S", "Salida  -  CS:Si"}, {CStr(log.Rows(0)(0)), CStr(log.Rows(0)(1)), CStr(log.Rows(0)(2))})
        ' The logged time must fall within five minutes of now.
        Assert.InRange(CDate(log.Rows(0)(3)), Now.AddMinutes(-5), Now.AddMinutes(5))
    End Sub

    <Fact>
    Public Sub TheStartEndsAtItsLicenceRefusal()
        Dim msgs As New List(Of String)
        Dim closed As Boolean
        ' SignIn is not called here, so Unexpected is not cleared. An unchanged count means every
        ' dialog of this start was answered.
        Dim unexpected = TestEnv.Unexpected.Count
        TestEnv.Ui(Sub()
                       ' With no SignIn and access not authorised, Load is expected to show the
                       ' licence message and then the closing dialog.
                       modAccesoAutorizado = False
                       ' Answers are dequeued in the order dialogs open, so the message's answer
                       ' comes before the closing dialog's No.
                       TestEnv.ExpectMessage(msgs)
                       TestEnv.Expect(Sub(d)
                                          Dim f = CType(d.Form, frmAnr_CerrarSesion)
                                          ClickLater(f, f.btnNo)
                                      End Sub)
                       Dim menu As New frmAnr_MenuPrincipal
                       ' Show rather than ShowDialog lets Load run and return. DoEvents then pumps
                       ' five times so that the posted click and the closing are processed.
                       menu.Show()
                       TestEnv.DoEvents()
                       ' Either a disposed form or a hidden one counts as closed.
                       closed = menu.IsDisposed OrElse Not menu.Visible
                   End Sub)
        ' Chr(13) separates the message's two lines.
        Assert.Equal({"No localizó el archivo ss.dat" & Chr(13) & "Comuniquese a Sierra..."}, msgs.ToArray())
        Assert.True(closed)
        ' The refusal must leave access unauthorised.
        Assert.False(modAccesoAutorizado)
        Assert.Equal(unexpected, TestEnv.Unexpected.Count)
    End Sub
End Class
