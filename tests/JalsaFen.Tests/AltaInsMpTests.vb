Imports System.Collections.Generic

Public Class AltaInsMpTests
    <Fact>
    Public Sub Probe()
        Dim sb As New Text.StringBuilder
        TestEnv.Ui(Sub()
                       Dim menu = TestEnv.SignIn()
                       modVecCom = New String("0"c, 250)
                       TestEnv.Expect(Sub(d)
                                          Dim f = CType(d.Form, frmAnr_AltaInsMp)
                                          TestEnv.Expect(Sub(fd)
                                                             sb.AppendLine(fd.Form.GetType().FullName & " " & fd.Form.Text)
                                                             Dim walk As Action(Of Control, String) = Nothing
                                                             walk = Sub(c, ind)
                                                                        sb.AppendLine(ind & c.GetType().FullName & " [" & c.Name & "] " & c.Text)
                                                                        For Each ch As Control In c.Controls : walk(ch, ind & "  ") : Next
                                                                    End Sub
                                                             walk(fd.Form, "")
                                                             fd.Answer(DialogResult.Cancel)
                                                         End Sub)
                                          f.ImportarSkusToolStripButton.PerformClick()
                                          d.Answer(DialogResult.Cancel)
                                      End Sub)
                       menu.AltaInsumosToolStripMenuItem.PerformClick()
                   End Sub)
        IO.File.WriteAllText("/tmp/gen9/probe.txt", sb.ToString() & String.Join(vbLf, TestEnv.Unexpected))
    End Sub
End Class
